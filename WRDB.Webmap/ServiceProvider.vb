' Describes a named map tile source with an optional URL template, and builds the default list of
' sources. GetDefaultServiceProviders reads comma-separated name and URL entries from application
' settings and skips any whose name starts with "ESRI Hydro". It then appends three entries that
' take their names from resources and have no URL. ToString returns Name, so a provider shows its
' name wherever it is listed.
Imports System.Collections.Generic

Public Class ServiceProvider

    ''' <summary>
    ''' Name of Service Provider
    ''' </summary>
    Public Property Name As String
    ''' <summary>
    ''' Url Template
    ''' </summary>
    Public Property Url As String

    Public Sub New(name As String, url As String)
        Me.Url = url
        Me.Name = name
    End Sub

    Public Sub New()
    End Sub
    Public Shared Function GetDefaultServiceProviders() As IEnumerable(Of ServiceProvider)
        Dim providers = New List(Of ServiceProvider)()

        For Each provider In My.Settings.[List]


            ' Fields after the second are ignored, and each entry must contain at least one comma.
            Dim temp As String() = provider.Split(",")

            Dim name = temp(0)
            Dim url = temp(1)
            If name.StartsWith("ESRI Hydro") Then
                Continue For
            End If

            providers.Add(New ServiceProvider(name, url))

        Next

        providers.Add(New ServiceProvider(My.Resources.BingHybrid, Nothing))
        providers.Add(New ServiceProvider(My.Resources.GoogleSatellite, Nothing))
        providers.Add(New ServiceProvider(My.Resources.GoogleMap, Nothing))

        Return providers
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
