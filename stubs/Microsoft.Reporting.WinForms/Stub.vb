' Stand-in for the outside library Microsoft.Reporting.WinForms (not served here): only the types and members that the project's files call; it renders no report, it shows the report's data sources as grids.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Enum ParameterState
        HasValidValue
        MissingValidValue
        HasOutstandingDependencies
        DynamicValuesUnavailable
    End Enum

    Public Class ReportParameter
        Public Property Name As String
        Public Property Values As New List(Of String)
        Public Property Visible As Boolean = True

        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub

        Public Sub New(name As String, value As String, visible As Boolean)
            Me.New(name, value)
            Me.Visible = visible
        End Sub
    End Class

    Public Class ValidValue
        Public Property Value As String
        Public Property Label As String
    End Class

    Public Class ReportParameterInfo
        Public Property Name As String
        Public Property State As ParameterState
        Public Property ValidValues As New List(Of ValidValue)
        Public Property Values As New List(Of String)
        Public Property Visible As Boolean = True
    End Class

    Public Class ReportParameterInfoCollection
        Inherits ReadOnlyCollection(Of ReportParameterInfo)

        Public Sub New(list As IList(Of ReportParameterInfo))
            MyBase.New(list)
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As ReportParameterInfo
            Get
                Return Me.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New(name As String, dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
    End Class

    Public Class ReportErrorEventArgs
        Inherits EventArgs
        Public ReadOnly Property Exception As Exception
        Public Property Handled As Boolean

        Public Sub New(ex As Exception)
            Exception = ex
        End Sub
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    ''' <summary>A report definition (.rdl) read for its parameters and data set names, with the data and values handed to it.</summary>
    Public Class LocalReport
        Public Property ReportPath As String
        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)
        Private ReadOnly ParameterValues As New Dictionary(Of String, ReportParameter)(StringComparer.OrdinalIgnoreCase)

        Private Function Definition() As (Root As XElement, Ns As XNamespace)
            Dim doc = XDocument.Load(ReportPath)
            Return (doc.Root, doc.Root.GetDefaultNamespace())
        End Function

        ''' <summary>Names of the report's data sets, which are the data sources it wants.</summary>
        Public Function GetDataSourceNames() As IList(Of String)
            Dim d = Definition()
            Return d.Root.Elements(d.Ns + "DataSets").Elements(d.Ns + "DataSet").Select(Function(x) x.Attribute("Name").Value).ToList()
        End Function

        ''' <summary>
        ''' Any name is stored, even one the report does not define, where the real LocalReport
        ''' throws for a parameter the report lacks; a stored value only shows up through
        ''' GetParameters when the report defines that name.
        ''' </summary>
        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            For Each p In parameters
                ParameterValues(p.Name) = p
            Next
        End Sub

        Public Sub SetParameters(parameter As ReportParameter)
            SetParameters({parameter})
        End Sub

        ''' <summary>Each parameter with the value set, else its literal default; valid values from the report's fixed list.</summary>
        Public Function GetParameters() As ReportParameterInfoCollection
            Dim d = Definition()
            Dim list As New List(Of ReportParameterInfo)
            For Each p In d.Root.Elements(d.Ns + "ReportParameters").Elements(d.Ns + "ReportParameter")
                Dim info As New ReportParameterInfo With {.Name = p.Attribute("Name").Value}
                For Each pval In p.Elements(d.Ns + "ValidValues").Elements(d.Ns + "ParameterValues").Elements(d.Ns + "ParameterValue")
                    info.ValidValues.Add(New ValidValue With {.Value = pval.Element(d.Ns + "Value")?.Value, .Label = pval.Element(d.Ns + "Label")?.Value})
                Next
                Dim setValue As ReportParameter = Nothing
                If ParameterValues.TryGetValue(info.Name, setValue) Then
                    info.Values.AddRange(setValue.Values)
                    info.Visible = setValue.Visible
                Else
                    ' Expression defaults (starting with "=") are dropped rather than evaluated,
                    ' unlike the real library, which evaluates them; valid values come only from
                    ' the fixed list, never from a query, so such a parameter can be left with no
                    ' value.
                    info.Values.AddRange(p.Elements(d.Ns + "DefaultValue").Elements(d.Ns + "Values").Elements(d.Ns + "Value").Select(Function(v) v.Value).Where(Function(v) Not v.StartsWith("=")))
                End If
                Dim valid = info.Values.Count > 0 AndAlso (info.ValidValues.Count = 0 OrElse info.Values.All(Function(v) info.ValidValues.Any(Function(x) x.Value = v)))
                ' Only these two states are ever set here, never HasOutstandingDependencies or
                ' DynamicValuesUnavailable.
                info.State = If(valid, ParameterState.HasValidValue, ParameterState.MissingValidValue)
                list.Add(info)
            Next
            Return New ReportParameterInfoCollection(list)
        End Function
    End Class

    ''' <summary>The viewer: a toolstrip (toolStrip1) over one grid per data source handed to the report.</summary>
    Public Class ReportViewer
        Inherits UserControl

        Public Event ReportError(sender As Object, e As ReportErrorEventArgs)

        ''' <summary>
        ''' Setting Remote changes nothing in this stub: RefreshReport always reads LocalReport,
        ''' unlike the real viewer, which then processes ServerReport.
        ''' </summary>
        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local
        Public ReadOnly Property ServerReport As New ServerReport
        Public Property LocalReport As New LocalReport

        Private ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill, .Name = "Tabs"}
        Private ReadOnly ToolStrip As New ToolStrip With {.Name = "toolStrip1", .Dock = DockStyle.Top}
        Private ReadOnly lblReport As New ToolStripLabel

        Public Sub New()
            ToolStrip.Items.Add(lblReport)
            Controls.Add(Tabs)
            Controls.Add(ToolStrip)
        End Sub

        ''' <summary>A new, empty report.</summary>
        Public Sub Reset()
            LocalReport = New LocalReport
            Clear()
        End Sub

        ''' <summary>Clears what is shown.</summary>
        Public Sub Clear()
            Tabs.TabPages.Clear()
            lblReport.Text = ""
        End Sub

        ''' <summary>Shows each data source as a grid; a data set of the report with no data source raises ReportError.</summary>
        Public Sub RefreshReport()
            Clear()
            If String.IsNullOrEmpty(LocalReport.ReportPath) Then Return
            lblReport.Text = IO.Path.GetFileNameWithoutExtension(LocalReport.ReportPath)
            For Each ds In LocalReport.DataSources
                Dim page As New TabPage(ds.Name)
                page.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = ds.Value, .Name = ds.Name})
                Tabs.TabPages.Add(page)
            Next
            For Each dsName In LocalReport.GetDataSourceNames()
                If Not LocalReport.DataSources.Any(Function(x) x.Name = dsName) Then
                    Dim e As New ReportErrorEventArgs(New InvalidOperationException($"A data source instance has not been supplied for the data source '{dsName}'."))
                    RaiseEvent ReportError(Me, e)
                    If Not e.Handled Then lblReport.Text &= " - " & e.Exception.Message
                End If
            Next
        End Sub
    End Class

End Namespace
