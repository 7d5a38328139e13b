''' <summary>
''' Names a branch and keys its stations by string in a dictionary, which the constructor creates
''' empty. Clone builds an independent copy: it calls Clone on each station, which in turn clones
''' that station's parameters, so changes to the copy's stations or parameters leave this branch
''' untouched.
''' </summary>
Friend Class clsBranch
    Friend Sub New(ByVal BranchName As String)
        dictStations = New Dictionary(Of String, clsStation)

        Name = BranchName
    End Sub

    Friend Function Clone() As clsBranch
        '* Create copy of current branch
        Dim objBranch As clsBranch = New clsBranch(Name)
        With objBranch

            '* Make a copy of the dictionary of stations (cloning each station)
            .dictStations = New Dictionary(Of String, clsStation)
            Dim objStation As KeyValuePair(Of String, clsStation)
            ' Keys are copied unchanged. dictStations must not be Nothing here, or the loop
            ' throws.
            For Each objStation In Me.dictStations
                .dictStations.Add(objStation.Key, objStation.Value.Clone)
            Next
        End With

        '* Return the cloned branch
        Return objBranch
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

    Private _dictStations As Dictionary(Of String, clsStation)
    Friend Property dictStations() As Dictionary(Of String, clsStation)
        Get
            Return _dictStations
        End Get
        Set(ByVal Value As Dictionary(Of String, clsStation))
            _dictStations = Value
        End Set
    End Property
End Class
