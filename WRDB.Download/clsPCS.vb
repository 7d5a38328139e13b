Option Compare Text

''' <summary>
''' Provider for EPA's legacy PCS (Permit Compliance System) tables in Envirofacts. They are read as the ICIS tables
''' are, but under their own names, and the coordinates are stored as degrees-minutes-seconds text (see modPCS).
''' </summary>
Public Class clsPCS
    Inherits clsIcis

    Public Overrides ReadOnly Property Description As String
        Get
            Return "EPA's PCS (Permit Compliance System) holds the NPDES permit and Discharge Monitoring Report (DMR) data reported before ICIS-NPDES, served through EPA Envirofacts."
        End Get
    End Property

    Protected Overrides ReadOnly Property FacilityTable As String = "PCS_PERMIT_FACILITY"
    Protected Overrides ReadOnly Property MeasurementTable As String = "PCS_DMR_MEASUREMENT"
    Protected Overrides ReadOnly Property IDColumn As String = "NPDES"
    Protected Overrides ReadOnly Property LatitudeColumn As String = "LATITUDE"
    Protected Overrides ReadOnly Property LongitudeColumn As String = "LONGITUDE"
    Protected Overrides ReadOnly Property ValueColumn As String = "MEASUREMENT_VALUE"

    Protected Overrides Function ToCoordinate(Degrees As Double) As String
        Return DegToDMS(Degrees)
    End Function

    Protected Overrides Function FromCoordinate(Text As String) As String
        Return DMSToDeg(Text)
    End Function

End Class
