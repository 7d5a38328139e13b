Imports System.Speech.Recognition
Imports System.Globalization

''' <summary>
''' Wraps an en-US SpeechRecognitionEngine loaded with free dictation plus a command grammar built
''' from the dataset's table and field names.
''' </summary>
Public Class clsSpeechRecognition
    Implements IDisposable

    ' A SpeechRecognitionEngine, held as Object so that this class still loads where System.Speech
    ' is missing (it exists on Windows only); New then fails with a plain message.
    Private recognizer As Object

    Public Event SpeechRecognized(sender As Object, e As SpeechRecognizedEventArgs)

    ''' <summary>
    ''' The grammar is built once here, so tables or fields added to ds later are not heard until a
    ''' new instance is made.
    ''' </summary>
    Public Sub New(ds As DataSet)
        If Not RecognizerInstalled() Then Throw New PlatformNotSupportedException("No speech recognizer is installed on this computer, so dictation is not available.")
        CreateRecognizer(ds)
    End Sub

    ''' <summary>False where System.Speech or any installed recognizer is missing.</summary>
    Private Shared Function RecognizerInstalled() As Boolean
        Try
            Return InstalledRecognizerCount() > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function InstalledRecognizerCount() As Integer
        Return SpeechRecognitionEngine.InstalledRecognizers.Count
    End Function

    Private Sub CreateRecognizer(ds As DataSet)
        ' Needs an installed en-US recognizer. Dictation also raises SpeechRecognized, so handlers
        ' can tell commands from free speech by e.Result.Grammar.
        Dim recognizer As New SpeechRecognitionEngine(New CultureInfo("en-US"))
        Me.recognizer = recognizer
        AddHandler recognizer.SpeechRecognized, AddressOf Recognizer_SpeechRecognized

        ' Load dictation grammar for general speech
        recognizer.LoadGrammar(New DictationGrammar())

        ' Add a custom grammar for specific database commands
        recognizer.LoadGrammar(BuildDatabaseGrammar(ds))

        ' Set minimum confidence threshold to reduce false recognitions
        recognizer.UpdateRecognizerSetting("CFGConfidenceRejectionThreshold", 10)

        ' Use the default audio input device; if there is none, set input to null and warn the user
        Try
            recognizer.SetInputToDefaultAudioDevice()
        Catch ex As Exception
            recognizer.SetInputToNull()
            WarningMsg("No microphone detected. Speech recognition will not work until a microphone is connected and set as the default audio input device.")
            ' The engine is released and the error rethrown after the warning, so construction fails and the caller must catch it.
            Dispose()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Multiple mode keeps listening after each phrase until StopRecognition; calling this again
    ''' while recognition runs throws.
    ''' </summary>
    Public Sub StartRecognition()
        ' Start recognizing speech asynchronously.
        DirectCast(recognizer, SpeechRecognitionEngine).RecognizeAsync(RecognizeMode.Multiple)
    End Sub

    Public Sub StopRecognition()
        ' Lets the phrase in progress finish before stopping.
        DirectCast(recognizer, SpeechRecognitionEngine).RecognizeAsyncStop()
    End Sub

    Private Sub Recognizer_SpeechRecognized(sender As Object, e As SpeechRecognizedEventArgs)
        ' Re-raised with Me as sender, so subscribers see this wrapper, not the engine.
        RaiseEvent SpeechRecognized(Me, e)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If recognizer IsNot Nothing Then
            ' Stop errors are ignored so the engine is still disposed; clearing the field makes a
            ' second Dispose do nothing.
            Try
                DirectCast(recognizer, SpeechRecognitionEngine).RecognizeAsyncStop()
            Catch
            End Try
            DirectCast(recognizer, SpeechRecognitionEngine).Dispose()
            recognizer = Nothing
        End If
    End Sub

    Private Function BuildComprehensiveGrammar(ds As DataSet) As Grammar
        ' Add specific grammars for database operations
        Dim database_grammar As New Choices()

        ' Common database commands with natural language variations
        Dim generate_command As New Choices("generate", "create", "build", "make", "show", "display", "list", "summarize", "calculate", "compute")
        Dim report_types As New Choices("report", "query", "summary", "table", "chart", "graph", "list", "analysis", "tabular report")
        Dim connective_words As New Choices("with", "using", "from", "for", "by", "of", "that", "the")
        Dim aggregate_functions As New Choices("minimum", "maximum", "average", "sum", "count", "min", "max", "avg", "total", "mean", "record count")
        Dim group_by_phrase As New Choices("group by", "grouped by", "grouping by", "organize by", "sort by", "ordered by", "sorting by")
        Dim filter_phrase As New Choices("where", "filter by", "filtered by", "with condition", "having", "that includes")
        Dim table_names As New Choices 'list of tables and words in their descriptions
        Dim field_names_and_descriptions As New Choices 'list of all fields, also with spaces for underscores and prefixed by table name
        For Each dt As DataTable In ds.Tables
            table_names.Add(dt.TableName)
            Dim desc = dt.GetDescription()
            If String.IsNullOrEmpty(desc) = False Then
                Dim words = desc.Split(" "c)
                For Each w In words
                    If w.Length > 3 Then table_names.Add(w.ToLower.Trim("."c, ","c))
                Next
            End If
            For Each dc As DataColumn In dt.Columns
                field_names_and_descriptions.Add(dc.ColumnName)
                If dc.ColumnName.Contains("_") Then
                    field_names_and_descriptions.Add(dc.ColumnName.Replace("_", " "))
                End If
                field_names_and_descriptions.Add($"{dt.TableName} dot {dc.ColumnName}")
            Next

            ' [action] [report_type] of/for [field_or_description] by [group_by] where [condition]
            'specific field retrieval
            Try
                Dim specific_field_query As New GrammarBuilder(New Choices("select", "show", "display", "get"))
                specific_field_query.Append(field_names_and_descriptions)
                specific_field_query.Append("from")
                specific_field_query.Append(table_names)
                database_grammar.Add(specific_field_query)
            Catch : End Try
            'grouping query
            Try
                Dim grouped_summary As New GrammarBuilder(group_by_phrase)
                grouped_summary.Append(field_names_and_descriptions)
                database_grammar.Add(grouped_summary)
            Catch : End Try
            'summary query
            Try
                Dim summarize_query As New GrammarBuilder(New Choices("summarize", "summary of"))
                summarize_query.Append(table_names)
                database_grammar.Add(summarize_query)
            Catch : End Try
            'aggregate query
            Try
                Dim aggregate_query As New GrammarBuilder(New Choices("calculate", "compute", "find"))
                aggregate_query.Append(aggregate_functions)
                aggregate_query.Append(New Choices("of", "for"))
                aggregate_query.Append(field_names_and_descriptions)
                database_grammar.Add(aggregate_query)
            Catch : End Try
            Try 'filter query
                Dim filter_query As New GrammarBuilder(filter_phrase)
                filter_query.Append(field_names_and_descriptions)
                database_grammar.Add(filter_query)
            Catch : End Try

            'fully-formed report query
            Try
                Dim report_command As New GrammarBuilder(generate_command)
                report_command.Append(New Choices("a", "an"), 0, 1) ' the article is optional
                report_command.Append(report_types)
                report_command.Append(connective_words, 0, 1) '[with|using|from|for|by|of|that|the]
                report_command.Append(New Choices(field_names_and_descriptions, table_names))
                database_grammar.Add(report_command)
            Catch : End Try
        Next

        'All inclusive command
        Dim all_inclusive As New GrammarBuilder(database_grammar)

        Return New Grammar(all_inclusive)
    End Function

    ''' <summary>
    ''' Words from all tables are pooled, so a field of one table can be paired with another table's
    ''' name or description word.
    ''' </summary>
    Private Function BuildDatabaseGrammar(ds As DataSet) As Grammar
        Dim database_grammar As New GrammarBuilder()

        'add table names and description words to allow grammar for finding tables
        Dim table_words As New Choices
        Dim field_words As New Choices
        For Each dt As DataTable In ds.Tables
            'add table name
            table_words.Add(dt.TableName)
            Dim desc = dt.GetDescription()
            If String.IsNullOrEmpty(desc) = False Then
                Dim words = desc.Split(" "c)
                For Each w In words
                    ' Every non-empty description word is added, short ones included, lowercased and
                    ' stripped of periods and commas; "Water samples." gives "water" and
                    ' "samples".
                    If w.Trim("."c, ","c).Length > 0 Then table_words.Add(w.ToLower.Trim("."c, ","c))
                Next
            End If
            'add field names
            For Each dc As DataColumn In dt.Columns
                'add field name
                field_words.Add(dc.ColumnName)
                'add field descriptions
                Dim fieldDesc = dc.GetDescription()
                If String.IsNullOrEmpty(fieldDesc) = False Then
                    Dim words = fieldDesc.Split(" "c)
                    For Each w In words
                        If w.Trim("."c, ","c).Length > 0 Then field_words.Add(w.ToLower.Trim("."c, ","c))
                    Next
                End If
            Next
        Next

        Dim typical_query_patterns As New Choices
        'show me [field] from [table]
        Try
            ' A pattern whose build throws is skipped silently; the others still load.
            Dim show_me_command As New GrammarBuilder("show me")
            show_me_command.Append(field_words)
            show_me_command.Append("from")
            show_me_command.Append(table_words)
            typical_query_patterns.Add(show_me_command)
        Catch
        End Try

        'select [field] from [table]
        Try
            Dim select_command As New GrammarBuilder("select")
            select_command.Append(field_words)
            select_command.Append("from")
            select_command.Append(table_words)
            typical_query_patterns.Add(select_command)
        Catch
        End Try

        'group by [field]
        Try
            Dim groupby_command As New GrammarBuilder(New Choices("group by", "grouped by"))
            groupby_command.Append(field_words)
            typical_query_patterns.Add(groupby_command)
        Catch
        End Try

        'calculate mean of [field]
        Try
            Dim numeric_functions As New Choices("minimum", "maximum", "average", "sum", "count", "min", "max", "avg", "total")
            Dim calculate_command As New GrammarBuilder(New Choices("calculate", "compute", "find"))
            calculate_command.Append(numeric_functions)
            ' Only "of" is accepted here, as in "find average of <field word>".
            calculate_command.Append("of")
            calculate_command.Append(field_words)
            typical_query_patterns.Add(calculate_command)
        Catch
        End Try

        ' An utterance must match one whole pattern, such as "select <field word> from <table
        ' word>"; group by takes a field word but no table.
        database_grammar.Append(typical_query_patterns)

        Return New Grammar(database_grammar)
    End Function

End Class
