''' <summary>
''' Runs clsSQLParserExt, and in one comparison clsSQLParser, against fixed SQL strings and turns
''' what each parser reports into readable text lines. Each test function builds one parser per
''' statement, reads properties such as IsValid, Table, Fields and Where, or calls
''' ExtractSubqueries, and adds one PASS or FAIL line to its own list. RunAllTests calls the grouped
''' test functions in a fixed order and joins their lines into one report. The demonstration
''' functions dump every parsed part of a single larger statement instead of judging it. No state is
''' shared between functions, since each builds its own parsers and its own list or StringBuilder,
''' so they can be called in any order.
''' </summary>
Public Module modSQLParserExtTests

    ''' <summary>
    ''' Test various SQL statements with clsSQLParserExt
    ''' </summary>
    Public Function TestSelectStatements() As List(Of String)
        ' Lines appear in the report in the order they are added here, one line per test.
        Dim results As New List(Of String)

        ' Test 1: Simple SELECT
        Dim sql1 As String = "SELECT Name, Age, City FROM Users WHERE Age > 21"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' PASS depends only on IsValid. Table, Fields and Where are only echoed for a reader to
        ' check by eye, and no expected value is compared.
        results.Add($"Test 1 - Simple SELECT: {If(parser1.IsValid, "PASS", "FAIL")} - Table: {parser1.Table}, Fields: {parser1.Fields}, Where: {parser1.Where}")

        ' Test 2: SELECT with JOIN
        Dim sql2 As String = "SELECT u.Name, o.OrderDate FROM Users u INNER JOIN Orders o ON u.UserID = o.UserID WHERE u.Active = 1"
        Dim parser2 As New clsSQLParserExt(sql2)
        ' This prints From rather than Table, so the line shows what the parser keeps for a FROM
        ' clause that holds two aliased, joined tables.
        results.Add($"Test 2 - SELECT with JOIN: {If(parser2.IsValid, "PASS", "FAIL")} - Tables: {parser2.From}, Fields: {parser2.Fields}")

        ' Test 3: SELECT with aggregates
        Dim sql3 As String = "SELECT COUNT(*) AS TotalUsers, AVG(Age) AS AvgAge FROM Users GROUP BY City HAVING COUNT(*) > 5"
        Dim parser3 As New clsSQLParserExt(sql3)
        ' Only Fields is printed, so a wrong split of the GROUP BY or HAVING part would not show
        ' in this line even when it reads PASS.
        results.Add($"Test 3 - SELECT with aggregates: {If(parser3.IsValid, "PASS", "FAIL")} - Fields: {parser3.Fields}")

        ' Test 4: SELECT with subquery
        Dim sql4 As String = "SELECT Name FROM Users WHERE UserID IN (SELECT UserID FROM Orders WHERE OrderDate > '2024-01-01')"
        Dim parser4 As New clsSQLParserExt(sql4)
        ' Both the outer query and the parenthesized inner query have a FROM, so printing Table
        ' shows whether Users or Orders was picked up.
        results.Add($"Test 4 - SELECT with subquery: {If(parser4.IsValid, "PASS", "FAIL")} - Table: {parser4.Table}")

        ' Test 5: SELECT *
        Dim sql5 As String = "SELECT * FROM Products WHERE Price > 100"
        Dim parser5 As New clsSQLParserExt(sql5)
        ' With SELECT * the field list is a single asterisk, which shows how Fields reports a
        ' statement without named columns.
        results.Add($"Test 5 - SELECT *: {If(parser5.IsValid, "PASS", "FAIL")} - Fields: {parser5.Fields}")

        ' Test 6: SELECT with DISTINCT
        Dim sql6 As String = "SELECT DISTINCT City, State FROM Customers ORDER BY City"
        Dim parser6 As New clsSQLParserExt(sql6)
        ' DISTINCT sits between SELECT and the first column, so Fields shows whether the keyword
        ' is kept in or cut from the field text.
        results.Add($"Test 6 - SELECT DISTINCT: {If(parser6.IsValid, "PASS", "FAIL")} - Fields: {parser6.Fields}")

        Return results
    End Function

    ''' <summary>
    ''' Test INSERT statements
    ''' </summary>
    Public Function TestInsertStatements() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: Simple INSERT
        Dim sql1 As String = "INSERT INTO Users (Name, Age, City) VALUES ('John Doe', 25, 'New York')"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' QueryType() is called as a method, unlike the Table and Fields properties, and its
        ' result is printed as the statement kind.
        results.Add($"Test 1 - Simple INSERT: {If(parser1.IsValid, "PASS", "FAIL")} - Type: {parser1.QueryType()}, Table: {parser1.Table}")

        ' Test 2: INSERT with SELECT
        Dim sql2 As String = "INSERT INTO ArchivedUsers SELECT * FROM Users WHERE LastLogin < '2020-01-01'"
        Dim parser2 As New clsSQLParserExt(sql2)
        ' The embedded SELECT here has no parentheses around it, so only the reported statement
        ' type is shown and not the table.
        results.Add($"Test 2 - INSERT with SELECT: {If(parser2.IsValid, "PASS", "FAIL")} - Type: {parser2.QueryType()}")

        Return results
    End Function

    ''' <summary>
    ''' Test UPDATE statements
    ''' </summary>
    Public Function TestUpdateStatements() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: Simple UPDATE
        Dim sql1 As String = "UPDATE Users SET Active = 0 WHERE LastLogin < '2020-01-01'"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' For UPDATE the same Table and Where properties are read as for SELECT, and the SET part
        ' is not printed.
        results.Add($"Test 1 - Simple UPDATE: {If(parser1.IsValid, "PASS", "FAIL")} - Type: {parser1.QueryType()}, Table: {parser1.Table}, Where: {parser1.Where}")

        ' Test 2: UPDATE with multiple fields
        Dim sql2 As String = "UPDATE Products SET Price = Price * 1.1, UpdateDate = GETDATE() WHERE Category = 'Electronics'"
        Dim parser2 As New clsSQLParserExt(sql2)
        ' The SET list holds a comma, an arithmetic expression and a function call with its own
        ' parentheses. Only Where is printed, so how SET itself was split is not visible here.
        results.Add($"Test 2 - UPDATE multiple fields: {If(parser2.IsValid, "PASS", "FAIL")} - Where: {parser2.Where}")

        Return results
    End Function

    ''' <summary>
    ''' Test DELETE statements
    ''' </summary>
    Public Function TestDeleteStatements() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: Simple DELETE
        Dim sql1 As String = "DELETE FROM Users WHERE Active = 0 AND LastLogin < '2020-01-01'"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' The WHERE text joins two conditions with AND, so Where shows whether both conditions
        ' stay in one clause.
        results.Add($"Test 1 - Simple DELETE: {If(parser1.IsValid, "PASS", "FAIL")} - Type: {parser1.QueryType()}, Table: {parser1.Table}, Where: {parser1.Where}")

        Return results
    End Function

    ''' <summary>
    ''' Test CREATE statements
    ''' </summary>
    Public Function TestCreateStatements() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: CREATE TABLE
        Dim sql1 As String = "CREATE TABLE TestTable (ID INT PRIMARY KEY, Name VARCHAR(100), CreatedDate DATETIME)"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' The column definitions sit in parentheses after the table name, so Table shows whether
        ' the name is cut off before the opening parenthesis.
        results.Add($"Test 1 - CREATE TABLE: {If(parser1.IsValid, "PASS", "FAIL")} - Type: {parser1.QueryType()}, Table: {parser1.Table}")

        Return results
    End Function

    ''' <summary>
    ''' Test DROP statements
    ''' </summary>
    Public Function TestDropStatements() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: DROP TABLE
        Dim sql1 As String = "DROP TABLE TestTable"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' ContainsDangerousOperations() is printed next to the type so its flag for a DROP can be
        ' read off. PASS still depends only on IsValid.
        results.Add($"Test 1 - DROP TABLE: {If(parser1.IsValid, "PASS", "FAIL")} - Type: {parser1.QueryType()}, Dangerous: {parser1.ContainsDangerousOperations()}")

        Return results
    End Function

    ''' <summary>
    ''' Test error handling with invalid SQL
    ''' </summary>
    Public Function TestInvalidSQL() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: Missing FROM
        Dim sql1 As String = "SELECT Name, Age WHERE Age > 21"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' The check is inverted for bad input: PASS means IsValid came back False. The error count
        ' is printed, not the messages.
        results.Add($"Test 1 - Missing FROM: {If(Not parser1.IsValid, "PASS", "FAIL")} - Errors: {parser1.ParseErrors.Count}")

        ' Test 2: Invalid keyword
        Dim sql2 As String = "SELECT * FORM Users" ' FORM instead of FROM
        Dim parser2 As New clsSQLParserExt(sql2)
        ' ParseErrors(0) is read only when Count > 0, so an invalid result with an empty error
        ' list prints "None" instead of indexing past the end.
        results.Add($"Test 2 - Invalid keyword: {If(Not parser2.IsValid, "PASS", "FAIL")} - Error: {If(parser2.ParseErrors.Count > 0, parser2.ParseErrors(0), "None")}")

        ' Test 3: Unclosed parenthesis
        Dim sql3 As String = "SELECT * FROM Users WHERE Age IN (21, 25, 30" ' Missing closing paren
        Dim parser3 As New clsSQLParserExt(sql3)
        ' The IN list is never closed, which tests whether unbalanced parentheses alone make the
        ' parser report the statement as invalid.
        results.Add($"Test 3 - Unclosed paren: {If(Not parser3.IsValid, "PASS", "FAIL")} - Errors: {parser3.ParseErrors.Count}")

        Return results
    End Function

    ''' <summary>
    ''' Test subquery extraction
    ''' </summary>
    Public Function TestSubqueryExtraction() As List(Of String)
        Dim results As New List(Of String)

        ' Test 1: Subquery in WHERE IN clause
        Dim sql1 As String = "SELECT Name FROM Users WHERE UserID IN (SELECT UserID FROM Orders WHERE OrderDate > '2024-01-01')"
        Dim parser1 As New clsSQLParserExt(sql1)
        ' ExtractSubqueries returns an indexable, counted list of SubqueryInfo items. PASS needs
        ' only one or more found, whatever their content.
        Dim subs1 = parser1.ExtractSubqueries()
        results.Add($"Test 1 - IN Clause: {If(subs1.Count > 0, "PASS", "FAIL")} - Found {subs1.Count} subquery(ies)")
        If subs1.Count > 0 Then
            ' subs1(0) is read only inside the Count guard. ReferencedTables is joined with
            ' commas, so it must be a sequence of strings.
            results.Add($"  Context: {subs1(0).Context}, Tables: {String.Join(", ", subs1(0).ReferencedTables)}")
        End If

        ' Test 2: Subquery in FROM clause
        Dim sql2 As String = "SELECT * FROM (SELECT UserID, Name FROM Users WHERE Active = 1) AS ActiveUsers WHERE Name LIKE 'A%'"
        Dim parser2 As New clsSQLParserExt(sql2)
        Dim subs2 = parser2.ExtractSubqueries()
        ' Here the subquery is a derived table inside FROM with an AS alias, not a condition, so
        ' Context shows how that placement is labelled.
        results.Add($"Test 2 - FROM Clause: {If(subs2.Count > 0, "PASS", "FAIL")} - Found {subs2.Count} subquery(ies)")
        If subs2.Count > 0 Then
            results.Add($"  Context: {subs2(0).Context}, Tables: {String.Join(", ", subs2(0).ReferencedTables)}")
        End If

        ' Test 3: Subquery in SELECT clause (scalar subquery)
        Dim sql3 As String = "SELECT Name, (SELECT COUNT(*) FROM Orders WHERE Orders.UserID = Users.UserID) AS OrderCount FROM Users"
        Dim parser3 As New clsSQLParserExt(sql3)
        Dim subs3 = parser3.ExtractSubqueries()
        ' A scalar subquery sits inside the select list, before the outer FROM, so finding it
        ' depends on scanning the field part as well.
        results.Add($"Test 3 - Scalar Subquery: {If(subs3.Count > 0, "PASS", "FAIL")} - Found {subs3.Count} subquery(ies)")

        ' Test 4: EXISTS subquery
        Dim sql4 As String = "SELECT Name FROM Users WHERE EXISTS (SELECT 1 FROM Orders WHERE Orders.UserID = Users.UserID)"
        Dim parser4 As New clsSQLParserExt(sql4)
        Dim subs4 = parser4.ExtractSubqueries()
        ' EXISTS is followed straight by the parenthesized subquery, with no column or operator
        ' before it.
        results.Add($"Test 4 - EXISTS Clause: {If(subs4.Count > 0, "PASS", "FAIL")} - Found {subs4.Count} subquery(ies)")
        If subs4.Count > 0 Then
            ' Only Context is printed here, so the label given to an EXISTS subquery can be
            ' compared with the IN case in Test 1.
            results.Add($"  Context: {subs4(0).Context}")
        End If

        ' Test 5: Comparison with subquery
        Dim sql5 As String = "SELECT Name FROM Users WHERE Age > (SELECT AVG(Age) FROM Users)"
        Dim parser5 As New clsSQLParserExt(sql5)
        Dim subs5 = parser5.ExtractSubqueries()
        ' The subquery is the right side of a > comparison, so this covers a parenthesized
        ' subquery that follows an operator.
        results.Add($"Test 5 - Comparison Subquery: {If(subs5.Count > 0, "PASS", "FAIL")} - Found {subs5.Count} subquery(ies)")

        ' Test 6: Multiple nested subqueries
        Dim sql6 As String = "SELECT Name FROM Users WHERE UserID IN (SELECT UserID FROM Orders WHERE ProductID IN (SELECT ProductID FROM Products WHERE Category = 'Electronics'))"
        Dim parser6 As New clsSQLParserExt(sql6)
        Dim subs6 = parser6.ExtractSubqueries()
        ' PASS needs more than one subquery, because one is nested inside another. If only the
        ' outer parenthesized block were returned, Count would be 1 and the line would read FAIL.
        results.Add($"Test 6 - Nested Subqueries: {If(subs6.Count > 1, "PASS", "FAIL")} - Found {subs6.Count} subquery(ies)")
        For i As Integer = 0 To subs6.Count - 1
            ' i + 1 turns the zero-based index into a one-based label. NestingLevel is printed as
            ' the parser reports it, so the two entries show how depth is numbered.
            results.Add($"  Subquery {i + 1}: Level {subs6(i).NestingLevel}, Tables: {String.Join(", ", subs6(i).ReferencedTables)}")
        Next

        ' Test 7: No subqueries
        Dim sql7 As String = "SELECT * FROM Users WHERE Active = 1"
        Dim parser7 As New clsSQLParserExt(sql7)
        Dim subs7 = parser7.ExtractSubqueries()
        ' Inverted check: a statement with no parentheses must give an empty list, so PASS means
        ' Count = 0.
        results.Add($"Test 7 - No Subqueries: {If(subs7.Count = 0, "PASS", "FAIL")} - Found {subs7.Count} subquery(ies)")

        ' Test 8: User's actual SQL with derived table
        Dim sql8 As String = "SELECT TOP 10000 * FROM (SELECT RecID, Station_ID, Date_Time FROM [Datos_De_Telemetria] Dta WHERE (Station_ID = 'COP')) Dta"
        Dim parser8 As New clsSQLParserExt(sql8)
        Dim subs8 = parser8.ExtractSubqueries()
        ' TOP, a bracketed table name and the alias Dta used both inside and outside the derived
        ' table are all combined in one statement here.
        results.Add($"Test 8 - Derived Table with TOP: {If(subs8.Count > 0, "PASS", "FAIL")} - Found {subs8.Count} subquery(ies)")
        If subs8.Count > 0 Then
            results.Add($"  Context: {subs8(0).Context}, Tables: {String.Join(", ", subs8(0).ReferencedTables)}")
        End If

        Return results
    End Function

    ''' <summary>
    ''' Demonstrate subquery extraction on a complex SQL statement
    ''' </summary>
    Public Function DemonstrateSubqueryAnalysis() As String
        ' The output is a single multi-line text block, not a pass or fail list.
        Dim result As New System.Text.StringBuilder()

        ' Complex SQL with multiple subqueries
        Dim complexSQL As String = "SELECT u.Name, u.Email, " &
                                  "(SELECT COUNT(*) FROM Orders o WHERE o.UserID = u.UserID) AS OrderCount, " &
                                  "(SELECT SUM(Total) FROM Orders o WHERE o.UserID = u.UserID) AS TotalSpent " &
                                  "FROM Users u " &
                                  "WHERE u.Active = 1 " &
                                  "AND u.UserID IN (SELECT UserID FROM Orders WHERE OrderDate > '2024-01-01') " &
                                  "AND EXISTS (SELECT 1 FROM UserPreferences WHERE UserPreferences.UserID = u.UserID)"

        ' One parser serves both HasSubqueries() and GetSubqueryDetails() below, and the SQL is
        ' passed only to the constructor.
        Dim parser As New clsSQLParserExt(complexSQL)

        result.AppendLine("=== Subquery Analysis Demonstration ===")
        result.AppendLine()
        result.AppendLine("SQL Statement:")
        result.AppendLine(complexSQL)
        result.AppendLine()
        result.AppendLine($"Has Subqueries: {parser.HasSubqueries()}")
        result.AppendLine()
        ' The whole text from GetSubqueryDetails() is added as one block, so its layout comes from
        ' the parser and not from this module.
        result.AppendLine(parser.GetSubqueryDetails())

        Return result.ToString()
    End Function

    ''' <summary>
    ''' Run all tests and return formatted results
    ''' </summary>
    Public Function RunAllTests() As String
        ' Each Test function builds fresh parsers, so every call here parses all the statements
        ' again.
        Dim result As New System.Text.StringBuilder()

        result.AppendLine("=== clsSQLParserExt Test Results ===")
        result.AppendLine()

        result.AppendLine("--- SELECT Statement Tests ---")
        ' Each group adds a header, its lines and then a blank line. The subquery group at the end
        ' has no trailing blank line.
        For Each test In TestSelectStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- INSERT Statement Tests ---")
        For Each test In TestInsertStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- UPDATE Statement Tests ---")
        For Each test In TestUpdateStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- DELETE Statement Tests ---")
        For Each test In TestDeleteStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- CREATE Statement Tests ---")
        For Each test In TestCreateStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- DROP Statement Tests ---")
        For Each test In TestDropStatements()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- Invalid SQL Tests ---")
        For Each test In TestInvalidSQL()
            result.AppendLine(test)
        Next
        result.AppendLine()

        result.AppendLine("--- Subquery Extraction Tests ---")
        For Each test In TestSubqueryExtraction()
            result.AppendLine(test)
        Next

        Return result.ToString()
    End Function

    ''' <summary>
    ''' Demonstrate detailed parsing information
    ''' </summary>
    Public Function DemonstrateDetailedParsing() As String
        Dim result As New System.Text.StringBuilder()

        Dim sql As String = "SELECT u.UserID, u.Name, COUNT(o.OrderID) AS OrderCount, SUM(o.Total) AS TotalSpent " &
                           "FROM Users u " &
                           "LEFT JOIN Orders o ON u.UserID = o.UserID " &
                           "WHERE u.Active = 1 AND u.RegistrationDate > '2023-01-01' " &
                           "GROUP BY u.UserID, u.Name " &
                           "HAVING COUNT(o.OrderID) > 5 " &
                           "ORDER BY TotalSpent DESC"

        ' The same parser instance is read many times below, so each property is expected to
        ' return the result of this single parse.
        Dim parser As New clsSQLParserExt(sql)

        result.AppendLine("=== Detailed Parsing Demonstration ===")
        result.AppendLine()
        result.AppendLine("SQL Statement:")
        result.AppendLine(sql)
        result.AppendLine()

        result.AppendLine($"Is Valid: {parser.IsValid}")
        result.AppendLine($"Statement Type: {parser.QueryType()}")
        result.AppendLine()

        result.AppendLine($"Tables Referenced: {parser.From}")
        ' TableNames and FieldList are printed next to the From and Fields strings, so the list
        ' forms can be compared with the raw clause text.
        result.AppendLine($"Table Names: {String.Join(", ", parser.TableNames)}")
        result.AppendLine()

        result.AppendLine($"Selected Fields: {parser.Fields}")
        result.AppendLine("Field List:")
        For Each field In parser.FieldList
            result.AppendLine($"  - {field}")
        Next
        result.AppendLine()

        result.AppendLine($"WHERE Clause: {parser.Where}")
        result.AppendLine($"GROUP BY Clause: {parser.GroupBy}")
        result.AppendLine($"HAVING Clause: {parser.Having}")
        result.AppendLine($"ORDER BY Clause: {parser.OrderBy}")
        result.AppendLine()

        result.AppendLine($"Contains Dangerous Operations: {parser.ContainsDangerousOperations()}")

        ' The error section is written only when ParseErrors has entries, so a clean parse leaves
        ' no header behind.
        If parser.ParseErrors.Count > 0 Then
            result.AppendLine()
            result.AppendLine("Parse Errors:")
            For Each err In parser.ParseErrors
                result.AppendLine($"  - {err}")
            Next
        End If

        Return result.ToString()
    End Function

    ''' <summary>
    ''' Compare old vs new parser implementations
    ''' </summary>
    Public Function CompareParserImplementations(sql As String) As String
        ' The SQL to compare is passed in by the caller, unlike the fixed statements in the other
        ' functions.
        Dim result As New System.Text.StringBuilder()

        result.AppendLine("=== Parser Comparison ===")
        result.AppendLine()
        result.AppendLine($"SQL: {sql}")
        result.AppendLine()

        ' Parse with old implementation (clsSQLParser)
        Try
            ' Each parser runs in its own Try. An exception from the first still lets the second
            ' parser's output be written, and the message goes into the report instead of reaching
            ' the caller.
            Dim oldParser As New clsSQLParser(sql)
            ' The result of ParseSelect(0) is used as a Boolean: it is printed as Parse Success,
            ' and when False the parser's LastParseError is added as well.
            Dim oldParsed = oldParser.ParseSelect(0)

            result.AppendLine("--- clsSQLParser (Original) ---")
            result.AppendLine($"Parse Success: {oldParsed}")
            result.AppendLine($"Query Type: {oldParser.QueryType()}")
            result.AppendLine($"Table: {oldParser.Table}")
            result.AppendLine($"From: {oldParser.From}")
            result.AppendLine($"Fields: {oldParser.Fields}")
            result.AppendLine($"Where: {oldParser.Where}")
            If Not oldParsed Then
                result.AppendLine($"Error: {oldParser.LastParseError}")
            End If
        Catch ex As Exception
            result.AppendLine($"--- clsSQLParser Error: {ex.Message}")
        End Try

        result.AppendLine()

        ' Parse with new implementation (clsSQLParserExt)
        Try
            ' The same properties as in the block above are read here, so the two sections line up
            ' field by field.
            Dim newParser As New clsSQLParserExt(sql)

            result.AppendLine("--- clsSQLParserExt (Advanced) ---")
            result.AppendLine($"Is Valid: {newParser.IsValid}")
            result.AppendLine($"Query Type: {newParser.QueryType()}")
            result.AppendLine($"Table: {newParser.Table}")
            result.AppendLine($"From: {newParser.From}")
            result.AppendLine($"Fields: {newParser.Fields}")
            result.AppendLine($"Where: {newParser.Where}")

            ' Errors are listed only when IsValid is False. Entries in ParseErrors on a valid
            ' parse would not be shown.
            If Not newParser.IsValid Then
                result.AppendLine("Errors:")
                For Each err In newParser.ParseErrors
                    result.AppendLine($"  - {err}")
                Next
            End If
        Catch ex As Exception
            result.AppendLine($"--- clsSQLParserExt Error: {ex.Message}")
        End Try

        Return result.ToString()
    End Function

    ''' <summary>
    ''' Test the user's actual SQL with subqueries
    ''' </summary>
    Public Function TestUserSQL() As String
        Dim result As New System.Text.StringBuilder()

        ' User's actual SQL from their sample
        Dim sql As String = "SELECT TOP 10000 * " &
            "FROM (SELECT RecID AS RecID  , Station_ID AS Station_ID , Date_Time As Date_Time , PCode AS PCode  , LEW_Pct As LEW_Pct , Depth_M AS Depth_M  , " &
            "Agency As Agency , CCode AS CCode , LCode As LCode  , SCode AS SCode , QCode As QCode  , RCode AS RCode , Result As Result   , Validated AS Validated , " &
            "Create_Update As Create_Update , Owner AS Owner , Track_ID As Track_ID  " &
            "FROM [Datos_De_Telemetria] Dta   WHERE (Station_ID = 'COP')) Dta"

        Dim parser As New clsSQLParserExt(sql)

        result.AppendLine("=== Test User's SQL Statement ===")
        result.AppendLine()
        ' Math.Min caps the preview at 100 characters without throwing on shorter SQL. "..." is
        ' added even when nothing was cut.
        result.AppendLine($"SQL: {sql.Substring(0, Math.Min(100, sql.Length))}...")
        result.AppendLine()
        result.AppendLine($"Is Valid: {parser.IsValid}")
        result.AppendLine($"Statement Type: {parser.QueryType()}")
        result.AppendLine()

        ' The statement has one derived table in FROM, so the else branch below treats an empty
        ' list as an error.
        Dim subqueries = parser.ExtractSubqueries()
        result.AppendLine($"Number of Subqueries Found: {subqueries.Count}")

        If subqueries.Count > 0 Then
            For i As Integer = 0 To subqueries.Count - 1
                ' SubqueryInfo is a type nested in clsSQLParserExt. Each item carries Context,
                ' NestingLevel, ReferencedTables and SqlText.
                Dim sub1 As clsSQLParserExt.SubqueryInfo = subqueries(i)
                result.AppendLine()
                result.AppendLine($"Subquery #{i + 1}:")
                result.AppendLine($"  Context: {sub1.Context}")
                result.AppendLine($"  Nesting Level: {sub1.NestingLevel}")
                result.AppendLine($"  Referenced Tables: {String.Join(", ", sub1.ReferencedTables)}")
                ' SqlText is cut to at most 150 characters the same way, which keeps a long
                ' subquery to one readable line.
                result.AppendLine($"  SQL: {sub1.SqlText.Substring(0, Math.Min(150, sub1.SqlText.Length))}...")
            Next
        Else
            result.AppendLine()
            result.AppendLine("❌ ERROR: No subqueries detected!")
            result.AppendLine("This should have found 1 subquery (derived table in FROM clause)")
        End If

        ' Parse errors are listed whether or not subqueries were found, so both kinds of problem
        ' can show together.
        If parser.ParseErrors.Count > 0 Then
            result.AppendLine()
            result.AppendLine("Parse Errors:")
            For Each err In parser.ParseErrors
                result.AppendLine($"  - {err}")
            Next
        End If

        Return result.ToString()
    End Function

End Module
