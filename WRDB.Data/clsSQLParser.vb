' Strips SQL comments and line breaks from a statement, splits it into parts with SplitString on "
' UNION ", and keeps each part as an array of space-separated tokens. QueryType classifies the
' statement from the first token of the first part. ParseSelect walks one part's tokens and, at
' each clause keyword, calls ParsePhrase to collect tokens up to the next keyword at parenthesis
' depth zero, filling Fields, From, Table, Where, GroupBy, Having and OrderBy. The field list is
' then split on top-level commas, and each expression is reduced to its alias or base name in
' FieldList. Errors are stored through LastParseError, which also appends them to ParseErrors.
Imports System.Linq
Imports System.Text
Imports WRDB.Data.Extensions_String

Public Class clsSQLParser

  ''' <summary>
  ''' One token array per UNION part, in the order SplitString returns them; QueryType reads only
  ''' index 0.
  ''' </summary>
  Private ReadOnly lstSQLTokens As New List(Of String())
  Private ReadOnly SQLString As String = Nothing
  Private _LastParseError As String = ""
  Public Sub New(SQLString As String)
    ' Remove comments
    Do
      Dim i As Integer = SQLString.IndexOf("--")
      If i = -1 Then Exit Do

      Dim j As Integer = SQLString.IndexOf(vbLf, i)
      If j <> -1 Then
        ' Removes from "--" up to but not including the line feed, so the line break survives and
        ' later becomes a space that keeps the neighbouring tokens apart.
        SQLString = SQLString.Remove(i, j - i)
      Else
        SQLString = SQLString.Remove(i)
      End If
    Loop

    Do
      Dim i As Integer = SQLString.IndexOf("/*")
      If i = -1 Then Exit Do

      Dim j As Integer = SQLString.IndexOf("*/", i)
      If j <> -1 Then
        SQLString = SQLString.Remove(i, j - i + 2)
      Else
        SQLString = SQLString.Remove(i)
      End If
    Loop

    ' Every line break and tab becomes a space so that the single-space split below yields all the
    ' tokens.
    SQLString = SQLString.Replace(vbCrLf, " ")
    SQLString = SQLString.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")

    'hack
    If SQLString.ToUpper.StartsWith("SELECT DTA.* FROM (SELECT") Then
      ' CompareMethod.Text makes both replacements case-insensitive, and a count of -1 replaces
      ' every occurrence, so each ") DTA" in the text is removed, not only the wrapper's.
      SQLString = Replace(SQLString, "SELECT DTA.* FROM (SELECT", "SELECT", 1, -1, CompareMethod.Text)
      SQLString = Replace(SQLString, ") DTA", "", 1, -1, CompareMethod.Text)
    End If

    Me.SQLString = SQLString

    Dim SQLUnions() = SplitString(Me.SQLString, " UNION ", False, True)
    Me.NumUnions = SQLUnions.Length
    For Union = 0 To Me.NumUnions - 1
      ' Runs of spaces give no empty tokens, but commas and parentheses stay attached to words, so
      ' "COUNT(*)," or "(SELECT" is a single token.
      lstSQLTokens.Add(SQLUnions(Union).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
    Next
  End Sub

  ''' <summary>
  ''' Collects the tokens after the keyword at tokenNum and advances tokenNum by reference to the
  ''' last token it took, so the caller's loop resumes at the next keyword. For "SELECT a, (SELECT b
  ''' FROM t) FROM u" the inner FROM is passed over at depth 1, and the phrase "a, (SELECT b FROM
  ''' t)" ends before the outer FROM. Ignored tokens match case-insensitively, are skipped and do
  ''' not affect nesting. FollowingTokens is compared against upper-cased tokens, so its entries
  ''' must be upper case.
  ''' </summary>
  Private Function ParsePhrase(SQLTokens As String(), ByRef tokenNum As Integer, IgnoredTokens As String(), FollowingTokens As String()) As String
    Dim strPhrase As String = ""
    Dim Ignored As New List(Of String)
    If IgnoredTokens IsNot Nothing Then
      Ignored.AddRange(IgnoredTokens)
    End If

    Dim Following As New List(Of String)
    If FollowingTokens IsNot Nothing Then
      Following.AddRange(FollowingTokens)
    End If

    Dim nestingLevel As Integer = 0
    Do
      tokenNum += 1

      For Each sIgnoredToken In Ignored
        If String.Equals(sIgnoredToken, SQLTokens(tokenNum), StringComparison.InvariantCultureIgnoreCase) Then
          Continue Do
        End If
      Next

      If Not Ignored.Contains(SQLTokens(tokenNum).ToUpper) Then
        strPhrase &= IIf(strPhrase = "", "", " ") & SQLTokens(tokenNum)
      End If
      ' Depth is counted per token, so "(SELECT" adds 1 and "t)" subtracts 1.
      nestingLevel += SQLTokens(tokenNum).Count(Function(c) c = "("c) - SQLTokens(tokenNum).Count(Function(c) c = ")"c)

      If tokenNum >= SQLTokens.Length - 1 Then
        Exit Do
      ElseIf Following.Contains(SQLTokens(tokenNum + 1).ToUpper) AndAlso nestingLevel = 0 Then
        Exit Do
      End If
    Loop

    Return strPhrase
  End Function

  ''' <summary>
  ''' Splits the provided string into individual tokens, parses the SELECT statement, and sets the Fields, From, Where, GroupBy, and Having properties
  ''' </summary>
  ''' <param name="UnionClause">For queries having one or more UNION clauses, specifies the position of the clause to return.</param>
  ''' <returns>True if successful, False otherwise</returns>
  Public Function ParseSelect(Optional UnionClause As Integer = 0) As Boolean

    ' Only a statement whose first part begins with SELECT is parsed; UnionClause must be below
    ' NumUnions.
    If Me.QueryType <> clsSQLParser.enumQueryType.Select Then
      Return False
    End If

    ' ParsePhrase changes tokenNum, so after it returns, Next steps to the token after the clause.
    ' Tokens that match no Case, such as those after a JOIN, are stepped over.
    For tokenNum = 0 To lstSQLTokens(UnionClause).Length - 1
      Select Case lstSQLTokens(UnionClause)(tokenNum).ToUpper
        Case "SELECT"
          Me.Fields = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, {"DISTINCT", "UNIQUE", "ALL"}, {"INTO", "FROM"})

          If Me.Fields = "" Then
            Me.LastParseError = "Unable to parse field list."
            Return False
          End If
          Me.FieldList = ExtractFieldNamesFromSelectList(Me.Fields)

        Case "INTO"
          Me.LastParseError = "SELECT INTO queries are not supported."
          Return False

        Case "FROM"
          ' JOIN ends the phrase, so "FROM t1 INNER JOIN t2" gives From "t1 INNER" and Table "t1",
          ' and the joined table is not recorded.
          Me.From = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"WHERE", "GROUP", "HAVING", "ORDER", "UNION", "JOIN"})
          If Me.From = "" Then
            Me.LastParseError = "Unable to parse FROM list."
            Return False
          End If

          ' A parenthesised source is treated as a derived table. The text inside the outer
          ' parentheses is parsed and the inner query's table is used.
          If Me.From.StartsWith("(") Then
            ' The substring runs from after the first character up to the last ")": for "(SELECT x
            ' FROM t) q" it gives "SELECT x FROM t", so Table becomes "t". If the inner parse
            ' never reaches FROM, Table is the inner default "".
            Dim sql = New clsSQLParser(Me.From.Substring(1, Me.From.LastIndexOf(")"c) - 1))
            sql.ParseSelect()
            Me.Table = sql.Table
          Else
            Dim Tokens() As String = Me.From.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' The first token is the table, so any alias after it is dropped.
            Me.Table = Tokens(0)
          End If

        Case "WHERE"
          Me.Where = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"GROUP", "HAVING", "ORDER", "UNION"})

        Case "GROUP"
          tokenNum += 1 '--Skip "BY" clause
          Me.GroupBy = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"HAVING", "ORDER", "UNION"})

        Case "HAVING"
          Me.Having = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"ORDER", "UNION"})

        Case "ORDER"
          tokenNum += 1 '--Skip "BY" clause
          Me.OrderBy = Me.ParsePhrase(lstSQLTokens(UnionClause), tokenNum, Nothing, {"UNION"})

      End Select
    Next

    Return True
  End Function

  Public Enum enumQueryType
    [Create]
    [Delete]
    [Drop]
    [Insert]
    [Select]
    [Update]
    [Unknown]
    ParseError
  End Enum

  ''' <summary>
  ''' Only the first token of the first UNION part is checked; an empty token array gives
  ''' ParseError.
  ''' </summary>
  Public Function QueryType() As clsSQLParser.enumQueryType
    If lstSQLTokens(0).Length = 0 Then
      Return clsSQLParser.enumQueryType.ParseError
    Else
      Select Case lstSQLTokens(0)(0).ToUpper
        Case "CREATE"
          Return clsSQLParser.enumQueryType.Create
        Case "DELETE"
          Return clsSQLParser.enumQueryType.Delete
        Case "DROP"
          Return clsSQLParser.enumQueryType.Drop
        Case "INSERT"
          Return clsSQLParser.enumQueryType.Insert
        Case "SELECT"
          Return clsSQLParser.enumQueryType.Select
        Case "UPDATE"
          Return clsSQLParser.enumQueryType.Update
        Case Else
          Return clsSQLParser.enumQueryType.Unknown
      End Select
    End If
  End Function

  ''' <summary>
  ''' Returns an empty list when the statement is not a SELECT or its parse fails. Exclusions match
  ''' case-insensitively, and duplicate names are kept in select-list order.
  ''' </summary>
  Public Shared Function ExtractSelectFieldNames(sqlSelectStatement As String, Optional excludedNames As IEnumerable(Of String) = Nothing) As List(Of String)
    Dim parser As New clsSQLParser(sqlSelectStatement)
    If Not parser.ParseSelect() Then
      Return New List(Of String)
    End If

    Dim fieldNames As List(Of String) = New List(Of String)(parser.FieldList)
    If excludedNames Is Nothing Then
      Return fieldNames
    End If

    Dim excludedSet As HashSet(Of String) = New HashSet(Of String)(excludedNames, StringComparer.InvariantCultureIgnoreCase)
    Dim filteredFields As List(Of String) = New List(Of String)()
    For Each fieldName In fieldNames
      If excludedSet.Contains(fieldName) Then
        Continue For
      End If
      filteredFields.Add(fieldName)
    Next

    Return filteredFields
  End Function

  ''' <summary>
  ''' An explicit or implicit alias takes precedence over the expression's own name; an expression
  ''' that resolves to "" is skipped.
  ''' </summary>
  Private Shared Function ExtractFieldNamesFromSelectList(selectList As String) As List(Of String)
    Dim fieldNames As New List(Of String)
    For Each expression In SplitTopLevelByComma(selectList)
      Dim cleaned = expression.Trim()
      If cleaned = "" Then
        Continue For
      End If

      Dim fieldName = ExtractAliasName(cleaned)
      If fieldName = "" Then
        fieldName = ExtractBaseFieldName(cleaned)
      End If

      If fieldName <> "" Then
        fieldNames.Add(fieldName)
      End If
    Next
    Return fieldNames
  End Function

  ''' <summary>
  ''' Splits only on commas outside parentheses, quotes and brackets, so "a, ISNULL(b,0) AS c,
  ''' 'x,y'" gives three parts. A leading or doubled comma yields an empty part, which the caller
  ''' skips.
  ''' </summary>
  Private Shared Function SplitTopLevelByComma(text As String) As List(Of String)
    Dim parts As New List(Of String)
    Dim current As New System.Text.StringBuilder()
    Dim parenDepth As Integer = 0
    Dim inSingleQuote = False
    Dim inDoubleQuote = False
    Dim inBracket = False

    For i As Integer = 0 To text.Length - 1
      Dim ch = text.Chars(i)
      Dim nextChar = If(i < text.Length - 1, text.Chars(i + 1), ControlChars.NullChar)

      If inSingleQuote Then
        current.Append(ch)
        If ch = "'"c Then
          ' A doubled quote is an escaped quote, so both characters are kept and the literal stays
          ' open.
          If nextChar = "'"c Then
            current.Append(nextChar)
            i += 1
          Else
            inSingleQuote = False
          End If
        End If
        Continue For
      End If

      If inDoubleQuote Then
        current.Append(ch)
        If ch = """"c Then
          If nextChar = """"c Then
            current.Append(nextChar)
            i += 1
          Else
            inDoubleQuote = False
          End If
        End If
        Continue For
      End If

      ' Brackets do not nest; the first "]" closes the identifier.
      If inBracket Then
        current.Append(ch)
        If ch = "]"c Then
          inBracket = False
        End If
        Continue For
      End If

      Select Case ch
        Case "'"c
          inSingleQuote = True
          current.Append(ch)
        Case """"c
          inDoubleQuote = True
          current.Append(ch)
        Case "["c
          inBracket = True
          current.Append(ch)
        Case "("c
          parenDepth += 1
          current.Append(ch)
        Case ")"c
          ' An unmatched ")" never drives the depth below zero, so commas after it still split.
          If parenDepth > 0 Then
            parenDepth -= 1
          End If
          current.Append(ch)
        Case ","c
          If parenDepth = 0 Then
            parts.Add(current.ToString())
            current.Clear()
          Else
            current.Append(ch)
          End If
        Case Else
          current.Append(ch)
      End Select
    Next

    If current.Length > 0 Then
      parts.Add(current.ToString())
    End If

    Return parts
  End Function

  ''' <summary>
  ''' The first AS wins. Otherwise the last token is taken as an implicit alias unless the token
  ''' before it is an operator or it is the END of a CASE, so "Price * Qty" has no alias. A single
  ''' token never has one.
  ''' </summary>
  Private Shared Function ExtractAliasName(expression As String) As String
    ' Tokens come from GetTopLevelTokens, so an AS inside parentheses is not seen: "CAST(x AS int)
    ' AS y" gives the tokens "CAST(x AS int)", "AS", "y" and the alias "y".
    Dim tokens = GetTopLevelTokens(expression)
    For i As Integer = 0 To tokens.Count - 2
      If String.Equals(tokens(i), "AS", StringComparison.InvariantCultureIgnoreCase) Then
        Return CleanupIdentifier(tokens(i + 1))
      End If
    Next

    If tokens.Count >= 2 Then
      Dim last = tokens(tokens.Count - 1)
      Dim prev = tokens(tokens.Count - 2)
      ' For "t.Price p" the previous token is not an operator and "p" has no parenthesis or comma,
      ' so "p" is returned.
      If Not IsSqlOperator(prev) AndAlso IsSimpleIdentifier(last) AndAlso Not String.Equals(last, "END", StringComparison.InvariantCultureIgnoreCase) Then
        Return CleanupIdentifier(last)
      End If
    End If

    Return ""
  End Function

  Private Shared Function ExtractBaseFieldName(expression As String) As String
    Dim trimmed = expression.Trim()
    If trimmed = "*" Then
      Return trimmed
    End If

    ' Outside function calls only the part after the last dot is kept, so "dbo.T.Value" gives
    ' "Value" and "t.*" gives "*". A trailing dot leaves the text whole.
    Dim lastDotIndex = trimmed.LastIndexOf("."c)
    If lastDotIndex >= 0 AndAlso lastDotIndex < trimmed.Length - 1 AndAlso trimmed.IndexOf("("c) = -1 Then
      trimmed = trimmed.Substring(lastDotIndex + 1)
    End If

    ' An expression with a parenthesis stays whole, so "COUNT(*)" is returned as is.
    Return CleanupIdentifier(trimmed)
  End Function

  ''' <summary>
  ''' Follows the same quote, bracket and depth rules as SplitTopLevelByComma, but breaks on spaces
  ''' and tabs at depth zero and drops empty tokens.
  ''' </summary>
  Private Shared Function GetTopLevelTokens(text As String) As List(Of String)
    Dim tokens As New List(Of String)
    Dim current As New System.Text.StringBuilder()
    Dim parenDepth As Integer = 0
    Dim inSingleQuote = False
    Dim inDoubleQuote = False
    Dim inBracket = False

    For i As Integer = 0 To text.Length - 1
      Dim ch = text.Chars(i)
      Dim nextChar = If(i < text.Length - 1, text.Chars(i + 1), ControlChars.NullChar)

      If inSingleQuote Then
        current.Append(ch)
        If ch = "'"c Then
          If nextChar = "'"c Then
            current.Append(nextChar)
            i += 1
          Else
            inSingleQuote = False
          End If
        End If
        Continue For
      End If

      If inDoubleQuote Then
        current.Append(ch)
        If ch = """"c Then
          If nextChar = """"c Then
            current.Append(nextChar)
            i += 1
          Else
            inDoubleQuote = False
          End If
        End If
        Continue For
      End If

      If inBracket Then
        current.Append(ch)
        If ch = "]"c Then
          inBracket = False
        End If
        Continue For
      End If

      Select Case ch
        Case "'"c
          inSingleQuote = True
          current.Append(ch)
        Case """"c
          inDoubleQuote = True
          current.Append(ch)
        Case "["c
          inBracket = True
          current.Append(ch)
        Case "("c
          parenDepth += 1
          current.Append(ch)
        Case ")"c
          If parenDepth > 0 Then
            parenDepth -= 1
          End If
          current.Append(ch)
        Case " "c, ControlChars.Tab
          If parenDepth = 0 Then
            If current.Length > 0 Then
              tokens.Add(current.ToString())
              current.Clear()
            End If
          Else
            current.Append(ch)
          End If
        Case Else
          current.Append(ch)
      End Select
    Next

    If current.Length > 0 Then
      tokens.Add(current.ToString())
    End If

    Return tokens
  End Function

  Private Shared Function CleanupIdentifier(value As String) As String
    ' Trailing commas go first, then one pair of brackets, then one pair of double quotes, so
    ' "[Name]," becomes "Name".
    Dim trimmed = value.Trim().TrimEnd(","c)
    If trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]") AndAlso trimmed.Length >= 2 Then
      trimmed = trimmed.Substring(1, trimmed.Length - 2)
    End If
    Dim quote As String = ControlChars.Quote
    ' The length check stops a lone quote character, which both starts and ends with a quote, from
    ' reaching Substring with a negative length.
    If trimmed.StartsWith(quote) AndAlso trimmed.EndsWith(quote) AndAlso trimmed.Length >= 2 Then
      trimmed = trimmed.Substring(1, trimmed.Length - 2)
    End If
    Return trimmed
  End Function

  Private Shared Function IsSimpleIdentifier(value As String) As Boolean
    If String.IsNullOrWhiteSpace(value) Then
      Return False
    End If

    Return value.IndexOfAny(New Char() {"("c, ")"c, ","c}) = -1
  End Function

  Private Shared Function IsSqlOperator(value As String) As Boolean
    ' Comparison is made on the trimmed, upper-cased token, so "and" and " Or " count as
    ' operators.
    Select Case value.Trim().ToUpperInvariant()
      Case "+", "-", "*", "/", "%", "=", "<", ">", "<=", ">=", "<>", "!=",
           "AND", "OR", "NOT", "LIKE", "IN", "BETWEEN", "IS"
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' Replaced on each SELECT clause parsed; it stays empty until ParseSelect reaches one.
  ''' </summary>
  Public Property FieldList As List(Of String) = New List(Of String)
  Public Property Fields As String = ""
  Public Property From As String = ""
  ''' <summary>
  ''' GroupBy, Having and OrderBy stay Nothing when their clause is absent, whereas Fields, From,
  ''' Table and Where start as "".
  ''' </summary>
  Public Property GroupBy As String
  Public Property Having As String
  ''' <summary>
  ''' Each assignment also appends to ParseErrors, so ParseErrors keeps every message while this
  ''' property holds only the latest.
  ''' </summary>
  Public Property LastParseError As String
    Get
      Return _LastParseError
    End Get
    Set(value As String)
      _LastParseError = value
      Me.ParseErrors.Add(_LastParseError)
    End Set
  End Property
  Public Property NumUnions As Integer
  Public Property OrderBy As String
  Public Property ParseErrors As List(Of String) = New List(Of String)
  ''' <summary>
  ''' Table and Where are declared without a type and so are Object.
  ''' </summary>
  Public Property Table = ""
  Public Property Where = ""

End Class
