Option Compare Text

''' <summary>
''' Provider for EPA's STORET data. The STORET Warehouse is now served through the Water Quality Portal, so this
''' provider asks the portal for the STORET network only; there is no network choice.
''' </summary>
Public Class clsStoret
    Inherits clsWQP

    Public Overrides ReadOnly Property Description As String
        Get
            Return "EPA's STORET (STOrage and RETrieval) Data Warehouse holds water quality data collected by states, tribes, watershed groups and federal agencies; it is now served through the Water Quality Portal."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.epa.gov/waterdata/storage-and-retrieval-and-water-quality-exchange"
        End Get
    End Property

    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
        SelectedNetworks = New List(Of String) From {"STORET"}
        Return Await MyBase.GetStationsAsync(NameFilter)
    End Function

End Class
