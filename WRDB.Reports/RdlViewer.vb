' Loads a report definition file into plain holder objects with LINQ to XML, then runs a data
' set's SQL against the project database. A caller builds clsReportInfo with a file name and calls
' Initialize, which clears and refills the parameters and data sets. It can then call
' SetParameterDefaults to fill empty values from the project, and call GetData for each data set.
' GetData resolves each query parameter through ParameterValues and ToType. It expands a
' multi-valued parameter by rewriting the SQL text before the command runs.
Imports System.Text.RegularExpressions
Imports Microsoft.Reporting.WinForms
Imports WRDB.Data

''' <summary>
''' Reading of a Report Builder (.rdl) report definition: its properties, parameters (prompts,
''' defaults, valid values from lists or data sets) and data sets (queries and fields), and running
''' a data set's query against the project database.
''' </summary>
Namespace RdlViewer

    Public Class clsReportProperties
        Public Property Description As String = ""
        Public Property Language As String = ""
    End Class

    ''' <summary>A data set that supplies a parameter's valid values: fields holds ValueField -> LabelField.</summary>
    Public Class ParmDatasetInfo
        Public Property datasetName As String
        Public Property fields As New Dictionary(Of String, String)
    End Class

    Public Class ReportParmInfo
        Public Property Name As String
        Public Property Prompt As String
        ''' <summary>RDL data type: String, Integer, Float, Boolean or DateTime.</summary>
        Public Property DataType As String = "String"
        ''' <summary>
        ''' Parameter value as text; for a multi-valued parameter, ParameterValues splits it on line
        ''' breaks.
        ''' </summary>
        Public Property Value As String
        Public Property Hidden As Boolean
        Public Property MultiValue As Boolean
        ''' <summary>The RDL default values as written (literals or expressions).</summary>
        Public Property DefaultValues As New List(Of String)
        Public Property ValidDatasets As New List(Of ParmDatasetInfo)
        ''' <summary>Fixed valid values: value -> label.</summary>
        Public Property Parameters As New Dictionary(Of String, String)
    End Class

    Public Class DataSetInfo
        Public Property Name As String
        Public Property dataSourceName As String
        Public Property commandText As String
        ''' <summary>Field name -> column of the query (DataField).</summary>
        Public Property fields As New Dictionary(Of String, String)
        ''' <summary>Query parameter name -> value expression (e.g. =Parameters!Station.Value).</summary>
        Public Property queryParameters As New Dictionary(Of String, String)
        ''' <summary>Rows last fetched for this data set (kept by the caller).</summary>
        Public Property dataTable As DataTable
    End Class

    Public Class clsReportInfo

        Public ReadOnly Property FileName As String
        Public ReadOnly Property ReportProperties As New clsReportProperties
        Public ReadOnly Property ReportParameters As New List(Of ReportParmInfo)
        ''' <summary>
        ''' Keyed without regard to case, so GetData finds "stations" under "Stations"; Initialize
        ''' lets a later data set with the same name replace an earlier one.
        ''' </summary>
        Public ReadOnly Property DataSets As New Dictionary(Of String, DataSetInfo)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(FileName As String)
            Me.FileName = FileName
        End Sub

        Public ReadOnly Property NumVisibleReportParameters As Integer
            Get
                ' Counts only the parameters whose Hidden flag is False.
                Return ReportParameters.Where(Function(p) Not p.Hidden).Count()
            End Get
        End Property

        ''' <summary>Reads the report definition (any RDL schema version: elements are taken in the root's namespace).</summary>
        Public Sub Initialize()
            Dim doc = XDocument.Load(FileName)
            Dim ns = doc.Root.GetDefaultNamespace()
            ' Returns Nothing when the child element is absent, so each If(...) below supplies the
            ' default.
            Dim text = Function(e As XElement, name As String) e.Element(ns + name)?.Value

            ReportProperties.Description = If(text(doc.Root, "Description"), "")
            ReportProperties.Language = If(text(doc.Root, "Language"), "")

            ReportParameters.Clear()
            For Each p In doc.Root.Elements(ns + "ReportParameters").Elements(ns + "ReportParameter")
                ' Prompt falls back to the parameter name and DataType to "String"; Hidden and
                ' MultiValue are True only for the text "true", in any case, and False when
                ' missing.
                Dim parm As New ReportParmInfo With {
                    .Name = p.Attribute("Name").Value,
                    .Prompt = If(text(p, "Prompt"), p.Attribute("Name").Value),
                    .DataType = If(text(p, "DataType"), "String"),
                    .Hidden = String.Equals(text(p, "Hidden"), "true", StringComparison.OrdinalIgnoreCase),
                    .MultiValue = String.Equals(text(p, "MultiValue"), "true", StringComparison.OrdinalIgnoreCase)}
                parm.DefaultValues.AddRange(p.Elements(ns + "DefaultValue").Elements(ns + "Values").Elements(ns + "Value").Select(Function(v) v.Value))
                Dim valid = p.Element(ns + "ValidValues")
                If valid IsNot Nothing Then
                    For Each pval In valid.Elements(ns + "ParameterValues").Elements(ns + "ParameterValue")
                        Dim v = If(text(pval, "Value"), "")
                        ' A repeated value keeps the last label; a missing label shows the value
                        ' itself.
                        parm.Parameters(v) = If(text(pval, "Label"), v)
                    Next
                    For Each dsRef In valid.Elements(ns + "DataSetReference")
                        Dim info As New ParmDatasetInfo With {.datasetName = text(dsRef, "DataSetName")}
                        Dim valueField = text(dsRef, "ValueField")
                        ' When LabelField is absent, the value field doubles as the label.
                        info.fields.Add(valueField, If(text(dsRef, "LabelField"), valueField))
                        parm.ValidDatasets.Add(info)
                    Next
                End If
                ReportParameters.Add(parm)
            Next

            DataSets.Clear()
            For Each ds In doc.Root.Elements(ns + "DataSets").Elements(ns + "DataSet")
                Dim query = ds.Element(ns + "Query")
                ' A data set with no Query element keeps Nothing for its data source and command
                ' text.
                Dim info As New DataSetInfo With {
                    .Name = ds.Attribute("Name").Value,
                    .dataSourceName = If(query Is Nothing, Nothing, text(query, "DataSourceName")),
                    .commandText = If(query Is Nothing, Nothing, text(query, "CommandText"))}
                For Each f In ds.Elements(ns + "Fields").Elements(ns + "Field")
                    ' A field without DataField maps to a column of its own name.
                    info.fields(f.Attribute("Name").Value) = If(text(f, "DataField"), f.Attribute("Name").Value)
                Next
                If query IsNot Nothing Then
                    For Each qp In query.Elements(ns + "QueryParameters").Elements(ns + "QueryParameter")
                        ' A query parameter with no Value element gets "" and is later passed as
                        ' that literal.
                        info.queryParameters(qp.Attribute("Name").Value) = If(text(qp, "Value"), "")
                    Next
                End If
                DataSets(info.Name) = info
            Next
        End Sub

        ''' <summary>
        ''' WRDB defaults: a parameter without a value that is named after a project property (e.g.
        ''' Name, Description, ReportHeading1), or ProjectName, gets the project's value.
        ''' </summary>
        Public Sub SetParameterDefaults(Project As clsProject)
            ' Only empty parameters are filled, so values already set are kept and a second call
            ' changes nothing.
            For Each p In ReportParameters.Where(Function(x) String.IsNullOrEmpty(x.Value))
                ' ProjectName is read from the project's Name property.
                Dim name = If(p.Name.Equals("ProjectName", StringComparison.OrdinalIgnoreCase), "Name", p.Name)
                Dim prop = GetType(clsProject).GetProperty(name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                ' Indexed properties are skipped because GetValue is called without index
                ' arguments.
                If prop Is Nothing OrElse prop.GetIndexParameters().Length > 0 Then Continue For
                Dim v = prop.GetValue(Project)
                ' Only strings, primitive types and dates are copied, through CStr; a property of
                ' any other type leaves the parameter empty.
                If v IsNot Nothing AndAlso (TypeOf v Is String OrElse v.GetType().IsPrimitive OrElse TypeOf v Is Date) Then p.Value = CStr(v)
            Next
        End Sub

        ''' <summary>
        ''' Runs a data set's query against the project database. Query parameters take the report
        ''' parameters' values: from params when given, else from ReportParameters; a multi-valued
        ''' parameter is expanded into a list (@p becomes @p_0, @p_1, ...).
        ''' </summary>
        Public Function GetData(DataSetName As String, params As ReportParameterInfoCollection, Project As clsProject) As DataTable
            ' The name lookup ignores case; an unknown name throws KeyNotFoundException.
            Dim ds = DataSets(DataSetName)
            Dim sql = ds.commandText
            Dim dt As New DataTable(DataSetName)
            ' Each call opens its own connection and disposes it before returning.
            Using cn = Project.DB.CreateConnection()
                cn.Open()
                Using cmd = Project.DB.CreateCommand(sql, cn)
                    For Each qp In ds.queryParameters
                        ' Keys are given an @ prefix, so "Station" and "@Station" both become
                        ' "@Station".
                        Dim name = If(qp.Key.StartsWith("@"), qp.Key, "@" & qp.Key)
                        Dim values = ParameterValues(qp.Value, params)
                        If values.Count = 1 Then
                            AddParameter(cmd, name, values(0))
                        Else
                            ' For example, two values for @Station give @Station_0 and @Station_1,
                            ' and "IN (@Station)" becomes "IN (@Station_0, @Station_1)". The \b
                            ' keeps @StationType from matching.
                            Dim names = values.Select(Function(v, i) $"{name}_{i}").ToList()
                            sql = Regex.Replace(sql, Regex.Escape(name) & "\b", String.Join(", ", names), RegexOptions.IgnoreCase)
                            For i = 0 To values.Count - 1
                                AddParameter(cmd, names(i), values(i))
                            Next
                        End If
                    Next
                    ' Set after the loop because each multi-valued parameter may have rewritten
                    ' sql since the command was created.
                    cmd.CommandText = sql
                    Using rdr = cmd.ExecuteReader()
                        ' Load builds the table's columns from the reader's schema.
                        dt.Load(rdr)
                    End Using
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>Values of a query parameter's expression: =Parameters!X.Value gives X's values (typed by its DataType), else the literal.</summary>
        Private Function ParameterValues(expression As String, params As ReportParameterInfoCollection) As List(Of Object)
            ' Only an expression that starts with =Parameters!Name.Value is resolved; anything
            ' else, such as "=Today()", is passed on as literal text.
            Dim m = Regex.Match(expression, "^=\s*Parameters!(\w+)\.Value", RegexOptions.IgnoreCase)
            If Not m.Success Then Return New List(Of Object) From {expression}
            Dim name = m.Groups(1).Value
            Dim parm = ReportParameters.FirstOrDefault(Function(p) p.Name.Equals(name, StringComparison.OrdinalIgnoreCase))
            Dim texts As IEnumerable(Of String)
            If params IsNot Nothing Then
                ' When params is given, the values come from it and the stored Value is ignored.
                texts = params(name).Values
            ElseIf parm?.Value Is Nothing Then
                ' A parameter with no value yields one Nothing, which ToType turns into DBNull.
                texts = {Nothing}
            ElseIf parm.MultiValue Then
                ' Stored multi-values are split on CRLF or LF with blanks dropped, so "A", CRLF,
                ' "B", CRLF gives A and B.
                texts = parm.Value.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Else
                texts = {parm.Value}
            End If
            ' DefaultIfEmpty makes the list hold at least one item, so GetData never leaves a
            ' parameter unbound. An unknown parameter has no DataType, so its text stays a string.
            Return texts.Select(Function(t) ToType(t, parm?.DataType)).DefaultIfEmpty(DBNull.Value).ToList()
        End Function

        Private Shared Function ToType(text As String, dataType As String) As Object
            If text Is Nothing Then Return DBNull.Value
            ' The conversions follow VB rules for the current culture; text that does not convert
            ' throws InvalidCastException. Integer becomes Long.
            Select Case dataType
                Case "DateTime" : Return CDate(text)
                Case "Integer" : Return CLng(text)
                Case "Float" : Return CDbl(text)
                Case "Boolean" : Return CBool(text)
                Case Else : Return text
            End Select
        End Function

        Private Shared Sub AddParameter(cmd As Common.DbCommand, name As String, value As Object)
            ' CreateParameter comes from the command's own provider, so this works for any
            ' DbCommand that the project database creates.
            Dim p = cmd.CreateParameter()
            p.ParameterName = name
            p.Value = value
            cmd.Parameters.Add(p)
        End Sub

    End Class

End Namespace
