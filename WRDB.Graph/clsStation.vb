''' <summary>
''' Names a station, records its length and keys its parameters by string in a dictionary that the
''' constructor creates empty. Clone sits between clsBranch.Clone and clsParameter.Clone: it copies
''' the name and length, then clones each parameter into a new dictionary. The copy therefore shares
''' no parameter objects or lists with the original.
''' </summary>
Friend Class clsStation
    Friend Sub New(ByVal StationName As String)
        dictParameters = New Dictionary(Of String, clsParameter)

        Name = StationName
    End Sub


    Friend Function Clone() As clsStation
        '* Create copy of current station
        Dim objStation As clsStation = New clsStation(Name)
        With objStation
            .Length = Length

            '* Make a copy of the dictionary of parameters (cloning each parameter)
            .dictParameters = New Dictionary(Of String, clsParameter)
            Dim objParameter As KeyValuePair(Of String, clsParameter)
            ' Each entry keeps its key and gets its own parameter copy. dictParameters must not be
            ' Nothing here, or the loop throws.
            For Each objParameter In Me.dictParameters
                .dictParameters.Add(objParameter.Key, objParameter.Value.Clone)
            Next
        End With

        '* Return the cloned station
        Return objStation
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

    Private _Length As Double
    Friend Property Length() As Double
        Get
            Return _Length
        End Get
        Set(ByVal Value As Double)
            _Length = Value
        End Set
    End Property

    Private _dictParameters As Dictionary(Of String, clsParameter)
    Friend Property dictParameters() As Dictionary(Of String, clsParameter)
        Get
            Return _dictParameters
        End Get
        Set(ByVal Value As Dictionary(Of String, clsParameter))
            _dictParameters = Value
        End Set
    End Property
End Class
