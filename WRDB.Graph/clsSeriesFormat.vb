' Describes how one format draws series in a graph. Filters pick the stations and parameters it
' applies to, the measured-data group sets symbol shape, colors, size and fill, and the
' simulated-data group sets line color, type and width. The System.ComponentModel attributes give
' each property the label, category and help text shown when the object is edited in a property
' grid. The constructor fills in the starting values, and the auto-implemented properties store
' whatever they are given.
Imports System.ComponentModel

Friend Class clsSeriesFormat
    ''' <summary>
    ''' Defaults are empty filters and suffixes, a filled red circle of size 4 for measured data,
    ''' and a solid blue line of width 0 for simulated data.
    ''' </summary>
    Public Sub New()
        StationFilter = ""
        ParameterFilter = ""
        LegendSuffixMeasured = ""
        SymbolType = clsSeries.enumSymbolType.Circle
        SymbolBorderColor = Color.Red
        SymbolFillColor = Color.Red
        SymbolSize = 4
        SymbolFill = True

        LegendSuffixSimulated = ""
        LineColor = Color.Blue
        LineType = clsSeries.enumLineType.Solid
        LineWidth = 0
    End Sub

    ''' <summary>
    ''' The number at the start of each display name orders the entries within their category, since
    ''' a property grid sorts them alphabetically by name. The filters are typed Object, so any
    ''' value can be assigned, not only a string.
    ''' </summary>
    <DisplayName("1. Station Filter"), Category("Filters"), Description("This is the string used to determine which Aggregate Stations will use this format (e.g., ""*K=3"" will match only those stations whose name ends with ""K=3""); leave blank to match all")>
    Public Property StationFilter() As Object

    <DisplayName("2. Parameter Filter"), Category("Filters"), Description("This is the string used to determine which Aggregate Parameters will use this format (e.g., ""*K=3"" will match only those stations whose name ends with ""K=3""); leave blank to match all")>
    Public Property ParameterFilter() As Object


    <DisplayName("1. Series Name Suffix"), Category("Measured Data"), Description("The suffix that will be appended to the legend for measured data")>
    Public Property LegendSuffixMeasured() As Object

    <DisplayName("2. Symbol Type"), Category("Measured Data"), Description("The type of symbol used to plot measured data")>
    Public Property SymbolType() As clsSeries.enumSymbolType

    <DisplayName("3. Symbol Border Color"), Category("Measured Data"), Description("The symbol border color used to plot measured data")>
    Public Property SymbolBorderColor() As Color

    <DisplayName("4. Symbol Fill Color"), Category("Measured Data"), Description("The symbol fill color used to plot measured data (when Solid Fill is true)")>
    Public Property SymbolFillColor() As Color

    <DisplayName("5. Symbol Size"), Category("Measured Data"), Description("The symbol size (in points) used to plot measured data")>
    Public Property SymbolSize() As Single

    <DisplayName("6. Solid Fill?"), Category("Measured Data"), Description("Is the symbol filled?")>
    Public Property SymbolFill() As Boolean


    <DisplayName("1. Series Name Suffix"), Category("Simulated Data"), Description("The suffix that will be appended to the legend for simulated data")>
    Public Property LegendSuffixSimulated() As Object

    <DisplayName("2. Line Color"), Category("Simulated Data"), Description("The color of lines used to plot simulated data")>
    Public Property LineColor() As Color

    <DisplayName("3. Line Type"), Category("Simulated Data"), Description("The type of lines used to plot simulated data")>
    Public Property LineType() As clsSeries.enumLineType

    <DisplayName("4. Line Thickness"), Category("Simulated Data"), Description("The line width (in points) used to plot simulated data")>
    Public Property LineWidth() As Single
End Class
