''' <summary>
''' Extra filters of a series (date, depth and width ranges, and lists of C/L/Q/S codes). ToString
''' gives "None" when no filter is set.
''' </summary>
Public Class clsMoreCriteria

    ''' <summary>
    ''' These four values mean "no bound". CriteriaText compares each bound against them, so a bound
    ''' set exactly to an extreme value counts as unset and is not reported.
    ''' </summary>
    Public Shared ReadOnly MinDateValue As Date = Date.MinValue
    Public Shared ReadOnly MaxDateValue As Date = Date.MaxValue
    Public Const MinValue As Double = Double.MinValue
    Public Const MaxValue As Double = Double.MaxValue

    ''' <summary>
    ''' Every range starts unbounded and every list starts empty, so a new instance prints "None".
    ''' Clear puts back these same starting values.
    ''' </summary>
    Public MinDate As Date = MinDateValue
    Public MaxDate As Date = MaxDateValue
    Public MinDepth As Double = MinValue
    Public MaxDepth As Double = MaxValue
    Public MinWidth As Double = MinValue
    Public MaxWidth As Double = MaxValue
    Public lstCCodes As New List(Of String)
    Public lstLCodes As New List(Of String)
    Public lstQCodes As New List(Of String)
    Public lstSCodes As New List(Of String)
    Public lstStationTypes As New List(Of String)

    Public Sub Clear()
        MinDate = MinDateValue : MaxDate = MaxDateValue
        MinDepth = MinValue : MaxDepth = MaxValue
        MinWidth = MinValue : MaxWidth = MaxValue
        lstCCodes.Clear() : lstLCodes.Clear() : lstQCodes.Clear() : lstSCodes.Clear() : lstStationTypes.Clear()
    End Sub

    Public Function Clone() As clsMoreCriteria
        ' MemberwiseClone copies the dates and doubles by value but shares the list references.
        ' Each list is therefore replaced with its own copy; without that, editing codes on the
        ' clone would also change the original.
        Dim c As clsMoreCriteria = CType(MemberwiseClone(), clsMoreCriteria)
        c.lstCCodes = New List(Of String)(lstCCodes)
        c.lstLCodes = New List(Of String)(lstLCodes)
        c.lstQCodes = New List(Of String)(lstQCodes)
        c.lstSCodes = New List(Of String)(lstSCodes)
        c.lstStationTypes = New List(Of String)(lstStationTypes)
        Return c
    End Function

    ''' <summary>Number of criteria in force (each range bound and each code list that holds codes).</summary>
    Public ReadOnly Property Count As Integer
        Get
            ' Counts the text parts, not the fields that were set. For example, a MinDate plus
            ' lstQCodes holding two codes gives 2.
            Return CriteriaText.Count
        End Get
    End Property

    Public Overrides Function ToString() As String
        Dim parts As List(Of String) = CriteriaText()
        Return If(parts.Count = 0, "None", String.Join("; ", parts))
    End Function

    ''' <summary>
    ''' Adds one entry per bound that differs from its starting value and one entry per non-empty
    ''' list. ToString and Count both read this, so a new criterion must be added here too. For
    ''' example, MinDepth = 2 with lstCCodes {A, B} gives "Depth &gt;= 2; CCodes in (A,B)".
    ''' </summary>
    Private Function CriteriaText() As List(Of String)
        Dim parts As New List(Of String)
        If MinDate <> MinDateValue Then parts.Add($"Date >= {MinDate:g}")
        If MaxDate <> MaxDateValue Then parts.Add($"Date <= {MaxDate:g}")
        If MinDepth <> MinValue Then parts.Add($"Depth >= {MinDepth}")
        If MaxDepth <> MaxValue Then parts.Add($"Depth <= {MaxDepth}")
        If MinWidth <> MinValue Then parts.Add($"Width >= {MinWidth}")
        If MaxWidth <> MaxValue Then parts.Add($"Width <= {MaxWidth}")
        ' Each tuple pairs a label with its list, and the tuple order fixes the order of the text.
        ' Lists are checked for Nothing because the fields are public and can be reassigned.
        For Each item In {("CCodes", lstCCodes), ("LCodes", lstLCodes), ("QCodes", lstQCodes), ("SCodes", lstSCodes), ("Station types", lstStationTypes)}
            If item.Item2 IsNot Nothing AndAlso item.Item2.Count > 0 Then parts.Add($"{item.Item1} in ({String.Join(",", item.Item2)})")
        Next
        Return parts
    End Function

End Class
