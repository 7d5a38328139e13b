''' <summary>
''' Names a parameter and holds four string lists, the stations and parameters for measured data and
''' for simulated data, together with a depth range. The constructor creates the lists empty and
''' opens the depth range to the full span of Double. Clone gives a copy whose lists are new
''' objects, so adding to or removing from one parameter's lists does not affect the other.
''' </summary>
Friend Class clsParameter
    Friend Sub New(ByVal ParmName As String)
        lstStationsMeas = New List(Of String)
        lstParametersMeas = New List(Of String)
        lstStationsSim = New List(Of String)
        lstParametersSim = New List(Of String)
        ' MinValue is the most negative Double, so together with MaxValue the default range spans
        ' every finite depth until narrower bounds are set. Nothing checks that MinDepth stays at
        ' or below MaxDepth.
        MinDepth = Double.MinValue
        MaxDepth = Double.MaxValue

        Name = ParmName
    End Sub


    Friend Function Clone() As clsParameter
        Dim objParameter As clsParameter = New clsParameter(Name)
        With objParameter
            '* Copy measured and simulated station lists
            .lstStationsMeas.AddRange(Me.lstStationsMeas.GetRange(0, Me.lstStationsMeas.Count))
            .lstParametersMeas.AddRange(Me.lstParametersMeas.GetRange(0, Me.lstParametersMeas.Count))
            .lstStationsSim.AddRange(Me.lstStationsSim.GetRange(0, Me.lstStationsSim.Count))
            .lstParametersSim.AddRange(Me.lstParametersSim.GetRange(0, Me.lstParametersSim.Count))

            '* Copy depth information
            .MinDepth = Me.MinDepth
            .MaxDepth = Me.MaxDepth
        End With

        '* Return the cloned parameter
        Return objParameter
    End Function

    Private _Name As String
    Friend Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Private _lstStationsMeas As List(Of String)
    Friend Property lstStationsMeas() As List(Of String)
        Get
            Return _lstStationsMeas
        End Get
        Set(ByVal Value As List(Of String))
            _lstStationsMeas = Value
        End Set
    End Property

    Private _lstParametersMeas As List(Of String)
    Friend Property lstParametersMeas() As List(Of String)
        Get
            Return _lstParametersMeas
        End Get
        Set(ByVal Value As List(Of String))
            _lstParametersMeas = Value
        End Set
    End Property

    Private _lstStationsSim As List(Of String)
    Friend Property lstStationsSim() As List(Of String)
        Get
            Return _lstStationsSim
        End Get
        Set(ByVal Value As List(Of String))
            _lstStationsSim = Value
        End Set
    End Property

    Private _lstParametersSim As List(Of String)
    Friend Property lstParametersSim() As List(Of String)
        Get
            Return _lstParametersSim
        End Get
        Set(ByVal Value As List(Of String))
            _lstParametersSim = Value
        End Set
    End Property

    Private _MinDepth As Double
    Friend Property MinDepth() As Double
        Get
            Return _MinDepth
        End Get
        Set(ByVal Value As Double)
            _MinDepth = Value
        End Set
    End Property

    Private _MaxDepth As Double
    Friend Property MaxDepth() As Double
        Get
            Return _MaxDepth
        End Get
        Set(ByVal Value As Double)
            _MaxDepth = Value
        End Set
    End Property
End Class
