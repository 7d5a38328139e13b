' Names a group and holds the station and parameter filters that decide which aggregate stations
' and parameters join it, labelled for editing in a property grid.
Imports System.ComponentModel

Friend Class clsSeriesGroup
    Public Sub New(Optional ByVal NewGroupName As Object = "", _
            Optional ByVal NewStationFilter As Object = "", _
            Optional ByVal NewParameterFilter As Object = "")
        ' The arguments below always overwrite these defaults, so New() with no arguments leaves
        ' GroupName as "" rather than "New Group".
        StationFilter = ""
        ParameterFilter = ""
        GroupName = "New Group"

        ' Arguments are stored as given; because the properties are Object, an explicit Nothing
        ' stays Nothing.
        GroupName = NewGroupName
        StationFilter = NewStationFilter
        ParameterFilter = NewParameterFilter
    End Sub

    <DisplayName("1. Station Filter"), Category("Filters"), Description("This is the string used to determine which Aggregate Stations will use be assigned to this group (e.g., ""I=2  J=4*"" will match only those stations whose name starts with ""I=2  J=4"")")>
    Public Property StationFilter() As Object

    <DisplayName("2. Parameter Filter"), Category("Filters"), Description("This is the string used to determine which Aggregate Parameters will use be assigned to this group (e.g., ""*Salt*"" will match only those parameters whose name contains ""Salt"")")>
    Public Property ParameterFilter() As Object


    <DisplayName("1. Group Name"), Category("Name"), Description("The name of the group that will be used as the Station ID in the graph title when built")>
    Public Property GroupName() As Object
End Class
