Imports Microsoft.SqlServer.Management.SqlParser.Parser
Imports Microsoft.SqlServer.Management.SqlParser.SqlCodeDom
Imports System.Text


''' <summary>
''' Simple class to parse Microsoft SQL (T-SQL) queries using MS parser 
''' to verify logic of the query
''' </summary>
''' <remarks></remarks>
Public Class clsSQLParserExt
    Private _parseResult As ParseResult
    Private _sqlText As String

    ''' <summary>
    ''' The order matters: Validate clears ParseErrors, so it must run before the extractors, which
    ''' only append to that list. DetermineStatementType runs last because it reads ParseErrors when
    ''' the script is missing.
    ''' </summary>
    Public Sub New(ByVal SQLString As String)
        _sqlText = SQLString
        _parseResult = Microsoft.SqlServer.Management.SqlParser.Parser.Parser.Parse(SQLString)

        ' Validate
        Me.Validate()

        ' Extract components
        Me.ExtractTableNames()
        Me.ExtractColumnNames()
        Me.ExtractWhereClause()
        Me.DetermineStatementType()
    End Sub




    ' Keep original class structure for backward compatibility
    Public Property FieldList() As New List(Of String)
    ''' <summary>
    ''' Derived text fields are rebuilt from the lists by each Extract call. For example, FieldList
    ''' {"SiteID", "total"} gives Fields "SiteID, total".
    ''' </summary>
    Public Property Fields() As String = ""
    Public Property From() As String = ""
    Public Property GroupBy() As String = ""
    Public Property Having() As String = ""
    Public Property LastParseError() As String = ""
    Public Property NumUnions() As Integer = 0
    Public Property OrderBy() As String = ""
    ''' <summary>
    ''' Holds the parser's formatted errors plus any exception messages added by the extractors and
    ''' ExtractSubqueries. Calling those public methods again appends new entries.
    ''' </summary>
    Public Property ParseErrors() As New List(Of String)
    Public Property Table() As String = ""
    Public Property Where() As String = ""
    ''' <summary>
    ''' This needs an explicit initializer. The enum's members take implicit values from 0, so the
    ''' default value 0 would be Create rather than Unknown.
    ''' </summary>
    Public Property StatementType() As enumQueryType = enumQueryType.Unknown
    Public Property TableNames() As New List(Of String)

    ''' <summary>
    ''' Whether the SQL statement is valid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsValid() As Boolean
        Get
            ' Only parser errors count here. Extraction failures recorded in ParseErrors leave
            ' IsValid True.
            Return Not (_parseResult Is Nothing) AndAlso _parseResult.Errors.Count = 0
        End Get
    End Property


    ''' <summary>
    ''' Validate 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Backwards compatibility</remarks>
    Public Function Validate() As Boolean
        ParseErrors.Clear()
        LastParseError = ""

        If _parseResult Is Nothing Then
            LastParseError = "Parse result is null"
            ParseErrors.Add(LastParseError)
            Return False
        End If

        If _parseResult.Errors.Count > 0 Then
            For Each sqlError In _parseResult.Errors
                Dim errorMsg = $"Line {sqlError.Start.LineNumber}, Column {sqlError.Start.ColumnNumber}: {sqlError.Message}"
                ParseErrors.Add(errorMsg)
            Next

            ' LastParseError always holds the first entry, even when there are several.
            LastParseError = ParseErrors(0)  ' First error for backward compatibility
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Extract table names from the parsed script.
    ''' </summary>
    ''' <returns>List of table names</returns>
    Public Function ExtractTableNames() As List(Of String)
        ' Resetting first makes the method repeatable. Each call replaces the earlier results
        ' instead of adding to them.
        Me.TableNames.Clear()
        Me.From = ""  ' Backward compatibility
        Me.Table = ""  ' Backward compatibility

        If _parseResult?.Script Is Nothing Then
            Return Me.TableNames
        End If

        Try
            ' Use a visitor to traverse the AST and find table references
            Dim visitor = New TableVisitor()
            _parseResult.Script.Accept(visitor)

            ' Add found tables
            Me.TableNames.AddRange(visitor.TableNames)

            ' Backward compatibility: set first table as Table property
            If Me.TableNames.Count > 0 Then
                Me.Table = Me.TableNames(0)
                ' Table is the first table met in the tree walk. From joins every distinct table,
                ' such as "Sites, Samples".
                Me.From = String.Join(", ", Me.TableNames)
            End If

        Catch ex As Exception
            LastParseError = $"Error extracting table names: {ex.Message}"
            ParseErrors.Add(LastParseError)
        End Try

        Return Me.TableNames
    End Function

    ''' <summary>
    ''' Extract column names from the SELECT statement.
    ''' </summary>
    ''' <returns>List of column names</returns>
    Public Function ExtractColumnNames() As List(Of String)
        Me.FieldList.Clear()
        Me.Fields = ""  ' Backward compatibility

        If _parseResult?.Script Is Nothing Then
            Return Me.FieldList
        End If

        Try
            ' Parse all batches and statements to find SELECT statements
            If _parseResult.Script.Batches.Count > 0 Then
                For Each batch In _parseResult.Script.Batches
                    For Each statement In batch.Statements
                        If TypeOf statement Is SqlSelectStatement Then
                            Dim selectStmt = DirectCast(statement, SqlSelectStatement)

                            ' Extract columns from the select clause
                            If Not selectStmt.SelectSpecification?.QueryExpression Is Nothing AndAlso
                               TypeOf selectStmt.SelectSpecification.QueryExpression Is SqlQuerySpecification Then
                                Dim querySpec = DirectCast(selectStmt.SelectSpecification.QueryExpression, SqlQuerySpecification)

                                If querySpec.SelectClause.SelectExpressions IsNot Nothing Then
                                    For Each columnExpr In querySpec.SelectClause.SelectExpressions
                                        ' Extract column name/alias from the expression
                                        If TypeOf columnExpr Is SqlSelectScalarExpression Then
                                            Dim scalarExpr = DirectCast(columnExpr, SqlSelectScalarExpression)
                                            ' Get alias if exists, otherwise use the SQL text
                                            Dim columnName = If(scalarExpr.Alias?.Value, columnExpr.Sql.Trim())
                                            Me.FieldList.Add(columnName)
                                        ElseIf TypeOf columnExpr Is SqlSelectStarExpression Then
                                            Me.FieldList.Add("*")
                                        Else
                                            ' Handle other expression types
                                            Me.FieldList.Add(columnExpr.Sql.Trim())
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                Next
            End If

            ' Backward compatibility: set Fields property as comma-separated string
            If Me.FieldList.Count > 0 Then
                Me.Fields = String.Join(", ", Me.FieldList)
            End If

        Catch ex As Exception
            LastParseError = $"Error extracting column names: {ex.Message}"
            ParseErrors.Add(LastParseError)
        End Try

        Return Me.FieldList
    End Function

    ''' <summary>
    ''' Extract WHERE clause from the SQL statement.
    ''' </summary>
    ''' <returns>WHERE clause content</returns>
    Public Function ExtractWhereClause() As String
        Me.Where = ""  ' Backward compatibility

        If _parseResult?.Script Is Nothing Then
            Return Me.Where
        End If

        Try
            If _parseResult.Script.Batches.Count > 0 Then
                For Each batch In _parseResult.Script.Batches
                    For Each statement In batch.Statements
                        ' Handle SELECT statements
                        If TypeOf statement Is SqlSelectStatement Then
                            Dim selectStmt = DirectCast(statement, SqlSelectStatement)
                            If Not selectStmt.SelectSpecification?.QueryExpression Is Nothing AndAlso
                               TypeOf selectStmt.SelectSpecification.QueryExpression Is SqlQuerySpecification Then
                                Dim querySpec = DirectCast(selectStmt.SelectSpecification.QueryExpression, SqlQuerySpecification)

                                If querySpec.WhereClause IsNot Nothing Then
                                    ' Remove the "WHERE " keyword from SQL text for backward compatibility
                                    Me.Where = querySpec.WhereClause.Sql.Trim()
                                    ' "WHERE " is six characters, so Substring(6) keeps what
                                    ' follows. "WHERE SiteID = 5" becomes "SiteID = 5". Only a
                                    ' space after the keyword matches, so a line break after WHERE
                                    ' leaves the keyword in the text.
                                    If Me.Where.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) Then
                                        Me.Where = Me.Where.Substring(6).Trim()
                                    End If
                                    ' Exit For leaves only the statement loop. A WHERE clause
                                    ' found in a later batch replaces this one.
                                    Exit For
                                End If
                            End If
                            ' Handle UPDATE and DELETE statements
                        ElseIf TypeOf statement Is SqlUpdateStatement Then
                            Dim updateStmt = DirectCast(statement, SqlUpdateStatement)
                            If updateStmt.UpdateSpecification.WhereClause IsNot Nothing Then
                                Me.Where = updateStmt.UpdateSpecification.WhereClause.Sql.Trim()
                                If Me.Where.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) Then
                                    Me.Where = Me.Where.Substring(6).Trim()
                                End If
                                Exit For
                            End If
                        ElseIf TypeOf statement Is SqlDeleteStatement Then
                            Dim deleteStmt = DirectCast(statement, SqlDeleteStatement)
                            If deleteStmt.DeleteSpecification.WhereClause IsNot Nothing Then
                                Me.Where = deleteStmt.DeleteSpecification.WhereClause.Sql.Trim()
                                If Me.Where.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase) Then
                                    Me.Where = Me.Where.Substring(6).Trim()
                                End If
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            LastParseError = $"Error extracting WHERE clause: {ex.Message}"
            ParseErrors.Add(LastParseError)
        End Try

        Return Me.Where
    End Function

    ''' <summary>
    ''' Determine the type of SQL statement
    ''' </summary>
    ''' <returns>QueryType enumeration</returns>
    Private Function DetermineStatementType() As enumQueryType
        ' The type is recomputed from scratch on every call.
        Me.StatementType = enumQueryType.Unknown

        If _parseResult?.Script Is Nothing Then
            ' ParseErrors is non-empty here only if Validate ran first and found no parse result,
            ' or an extractor failed.
            If ParseErrors.Count > 0 Then
                StatementType = enumQueryType.ParseError
            End If
            Return Me.StatementType
        End If

        Try
            ' Check if there are parse errors first
            If _parseResult.Errors.Count > 0 Then
                Me.StatementType = enumQueryType.ParseError
                Return Me.StatementType
            End If

            ' Examine statement types
            If _parseResult.Script.Batches.Count > 0 Then
                For Each batch In _parseResult.Script.Batches
                    ' The first statement of a listed kind decides the type. Statements of other
                    ' kinds are skipped, so "EXEC ...; SELECT ..." is reported as Select.
                    For Each statement In batch.Statements
                        If TypeOf statement Is SqlSelectStatement Then
                            Me.StatementType = enumQueryType.Select
                            Exit For
                        ElseIf TypeOf statement Is SqlInsertStatement Then
                            Me.StatementType = enumQueryType.Insert
                            Exit For
                        ElseIf TypeOf statement Is SqlUpdateStatement Then
                            Me.StatementType = enumQueryType.Update
                            Exit For
                        ElseIf TypeOf statement Is SqlDeleteStatement Then
                            Me.StatementType = enumQueryType.Delete
                            Exit For
                        ElseIf TypeOf statement Is SqlCreateTableStatement Then
                            Me.StatementType = enumQueryType.Create
                            Exit For
                        ElseIf TypeOf statement Is SqlDropTableStatement Then
                            Me.StatementType = enumQueryType.Drop
                            Exit For
                        End If
                    Next

                    ' Exit outer loop if we found a statement type
                    If Me.StatementType <> enumQueryType.Unknown Then
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            LastParseError = $"Error detecting statement type: {ex.Message}"
            ParseErrors.Add(LastParseError)
            Me.StatementType = enumQueryType.ParseError
        End Try

        Return Me.StatementType
    End Function

    Public Function QueryType() As enumQueryType
        ' This returns the value cached at construction. It does not parse again.
        Return StatementType
    End Function


    ''' <summary>
    ''' A SELECT query
    ''' </summary>
    ''' <param name="UnionClause"></param>
    ''' <returns></returns>
    ''' <remarks>Backwards compatibility</remarks>
    Public Function ParseSelect(Optional UnionClause As Integer = 0) As Boolean
        If StatementType = enumQueryType.Select Then
            ' A Select type alone is not enough. The statement must also have parsed without
            ' parser errors.
            Return IsValid()
        End If
        LastParseError = "SQL statement is not a SELECT query"
        Return False
    End Function

    ''' <summary>
    ''' Get formatted error message for display
    ''' </summary>
    ''' <returns>Formatted error string or empty string if no errors</returns>
    Public Function GetErrorMessage() As String
        ' Extraction exception messages in ParseErrors are listed here too, under the syntax-error
        ' heading.
        If ParseErrors.Count = 0 Then
            Return ""
        End If

        Dim sb As New StringBuilder()
        sb.AppendLine("SQL Syntax Errors Found:")
        sb.AppendLine()

        For Each parseError In ParseErrors
            sb.AppendLine(parseError)
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Check if the SQL is a SELECT statement
    ''' </summary>
    ''' <returns>True if SELECT statement</returns>
    Public Function IsSelectStatement() As Boolean
        Return StatementType = enumQueryType.Select
    End Function

    ''' <summary>
    ''' Check for potentially dangerous operations
    ''' </summary>
    ''' <returns>True if dangerous operations detected</returns>
    Public Function ContainsDangerousOperations() As Boolean
        ' This is a plain text search over the whole input, case-folded with ToUpper. It also
        ' counts these words inside comments or string literals, and the two words must be
        ' separated by exactly one space.
        Dim sqlUpper = _sqlText.ToUpper()
        Return sqlUpper.Contains("DROP TABLE") OrElse
               sqlUpper.Contains("TRUNCATE TABLE") OrElse
               sqlUpper.Contains("DROP DATABASE") OrElse
               sqlUpper.Contains("ALTER TABLE")
    End Function

    ''' <summary>
    ''' Extract subqueries from the SQL statement
    ''' </summary>
    ''' <returns>List of SubqueryInfo objects</returns>
    Public Function ExtractSubqueries() As List(Of SubqueryInfo)
        ' Nothing is cached. Each call builds a new visitor and walks the whole script again.
        Dim subqueries As New List(Of SubqueryInfo)()

        If _parseResult?.Script Is Nothing Then
            Return subqueries
        End If

        Try
            Dim visitor = New SubqueryVisitor()
            _parseResult.Script.Accept(visitor)
            subqueries.AddRange(visitor.Subqueries)
        Catch ex As Exception
            LastParseError = $"Error extracting subqueries: {ex.Message}"
            ParseErrors.Add(LastParseError)
        End Try

        Return subqueries
    End Function

    ''' <summary>
    ''' Check if the SQL contains any subqueries
    ''' </summary>
    ''' <returns>True if subqueries are present</returns>
    Public Function HasSubqueries() As Boolean
        ' Each call walks the script again. Any failure adds another entry to ParseErrors.
        Return ExtractSubqueries().Count > 0
    End Function

    ''' <summary>
    ''' Get detailed information about subqueries
    ''' </summary>
    ''' <returns>Formatted string with subquery details</returns>
    Public Function GetSubqueryDetails() As String
        Dim subqueries = ExtractSubqueries()
        If subqueries.Count = 0 Then
            Return "No subqueries found."
        End If

        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine($"Found {subqueries.Count} subquery(ies):")
        sb.AppendLine()

        ' Numbering in the output starts at 1, while the list index starts at 0.
        For i = 0 To subqueries.Count - 1
            sb.AppendLine($"Subquery #{i + 1}:")
            sb.AppendLine($"  Context: {subqueries(i).Context}")
            sb.AppendLine($"  Location: {subqueries(i).Location}")
            sb.AppendLine($"  SQL: {subqueries(i).SqlText}")
            sb.AppendLine()
        Next

        Return sb.ToString()
    End Function

    ' Internal visitor class to traverse the AST and extract table references
    Private Class TableVisitor
        Inherits SqlCodeObjectRecursiveVisitor

        Public Property TableNames() As New List(Of String)

        Public Overrides Sub Visit(codeObject As SqlTableRefExpression)
            If codeObject.ObjectIdentifier IsNot Nothing Then
                Dim tableName = codeObject.ObjectIdentifier.Sql.Trim()
                ' Names are compared by their exact text with case-sensitive string equality.
                ' "dbo.Sites" and "Sites" count as two tables, while a repeated "Sites" is kept
                ' only once.
                If Not String.IsNullOrWhiteSpace(tableName) AndAlso Not TableNames.Contains(tableName) Then
                    TableNames.Add(tableName)
                End If
            End If

            ' The base call keeps the recursion going into nested tables. Without it, tables
            ' inside derived tables and subqueries would be missed.
            MyBase.Visit(codeObject)
        End Sub

    End Class

    ''' <summary>
    ''' Information about a subquery found in the SQL statement
    ''' </summary>
    Public Class SubqueryInfo
        Public Property SqlText As String
        Public Property Context As String
        Public Property Location As String
        ''' <summary>
        ''' This is the nesting depth, counted from 0 outside any query specification. A derived
        ''' table directly inside the outer SELECT has level 1.
        ''' </summary>
        Public Property NestingLevel As Integer
        Public Property ReferencedTables As New List(Of String)()
    End Class

    ' Internal visitor class to extract subqueries
    Private Class SubqueryVisitor
        Inherits SqlCodeObjectRecursiveVisitor

        Public Property Subqueries As New List(Of SubqueryInfo)()
        Private _nestingLevel As Integer = 0
        Private _querySpecificationDepth As Integer = 0

        Public Overrides Sub Visit(codeObject As SqlQuerySpecification)
            ' Only record subqueries if we're inside another query specification (FROM clause, etc.)
            If _querySpecificationDepth > 0 Then
                Dim subInfo As New SubqueryInfo With {
                    .SqlText = codeObject.Sql.Trim(),
                    .Context = "FROM Clause (Derived Table)",
                    .Location = GetLocation(codeObject),
                    .NestingLevel = _nestingLevel
                }

                ' Extract referenced tables from this subquery
                Dim tablesVisitor As New TableVisitor()
                ' This uses a fresh visitor so the table list holds only this subquery's tables,
                ' including any deeper nested ones.
                codeObject.Accept(tablesVisitor)
                subInfo.ReferencedTables.AddRange(tablesVisitor.TableNames)

                Subqueries.Add(subInfo)
            End If

            ' The counters go up before the base call and come back down after it. This keeps them
            ' balanced for sibling nodes visited later.
            _querySpecificationDepth += 1
            _nestingLevel += 1
            MyBase.Visit(codeObject)
            _nestingLevel -= 1
            _querySpecificationDepth -= 1
        End Sub

        ''' <summary>
        ''' Every scalar subquery is recorded at whatever depth it appears, even at the top level.
        ''' </summary>
        Public Overrides Sub Visit(codeObject As SqlScalarSubQueryExpression)
            ' Scalar subquery: (SELECT ... )
            Dim subInfo As New SubqueryInfo With {
                .SqlText = codeObject.Sql.Trim(),
                .Context = "Scalar Subquery",
                .Location = GetLocation(codeObject),
                .NestingLevel = _nestingLevel
            }

            ' Extract tables from the scalar subquery
            ExtractTablesFromQuery(codeObject.QueryExpression, subInfo)

            Subqueries.Add(subInfo)

            Dim savedDepth = _querySpecificationDepth
            _querySpecificationDepth = 0
            _nestingLevel += 1
            MyBase.Visit(codeObject)
            _nestingLevel -= 1
            _querySpecificationDepth = savedDepth
        End Sub

        Public Overrides Sub Visit(codeObject As SqlExistsBooleanExpression)
            ' EXISTS subquery: WHERE EXISTS (SELECT ... )
            If codeObject.QueryExpression IsNot Nothing Then
                Dim subInfo As New SubqueryInfo With {
                    .SqlText = codeObject.Sql.Trim(),
                    .Context = "EXISTS Clause",
                    .Location = GetLocation(codeObject),
                    .NestingLevel = _nestingLevel
                }

                ' Extract tables from the EXISTS subquery
                ExtractTablesFromQuery(codeObject.QueryExpression, subInfo)

                Subqueries.Add(subInfo)
            End If

            Dim savedDepth = _querySpecificationDepth
            _querySpecificationDepth = 0
            _nestingLevel += 1
            MyBase.Visit(codeObject)
            _nestingLevel -= 1
            _querySpecificationDepth = savedDepth
        End Sub

        Public Overrides Sub Visit(codeObject As SqlInBooleanExpression)
            ' IN subquery: WHERE column IN (SELECT ... )
            ' Note: IN expressions may contain subqueries as well
            _nestingLevel += 1
            MyBase.Visit(codeObject)
            _nestingLevel -= 1
        End Sub

        Public Overrides Sub Visit(codeObject As SqlComparisonBooleanExpression)
            ' Comparison with subquery: WHERE column = (SELECT ... )
            ' Note: Comparisons may contain scalar subqueries
            MyBase.Visit(codeObject)
        End Sub

        Private Function GetLocation(codeObject As SqlCodeObject) As String
            Try
                If codeObject?.Position IsNot Nothing Then
                    Return codeObject.Position.ToString()
                End If
            Catch
                ' Ignore errors in location extraction
            End Try

            ' This is returned when the node has no position or formatting it throws.
            Return "Unknown"
        End Function

        Private Sub ExtractTablesFromQuery(queryExpr As SqlQueryExpression, info As SubqueryInfo)
            If queryExpr IsNot Nothing Then
                Try
                    Dim tablesVisitor As New TableVisitor()
                    queryExpr.Accept(tablesVisitor)
                    info.ReferencedTables.AddRange(tablesVisitor.TableNames)
                Catch
                    ' If table extraction fails, continue without it
                End Try
            End If
        End Sub

    End Class
    ''' <summary>
    ''' Types of SQL queries supported by clsSQLParserExt
    ''' </summary>
    Public Enum enumQueryType
        Create
        Delete
        Drop
        Insert
        [Select]
        Update
        Unknown
        ParseError
    End Enum
End Class
