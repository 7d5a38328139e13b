Module modPCS
    ''' <summary>
    ''' Tenths of a second are truncated, not rounded, so a round trip through DMSToDeg can lose up
    ''' to a tenth of a second.
    ''' </summary>
    Public Function DegToDMS(ByVal DecimalDegrees As Double) As String

        Dim DegValue As Double
        Dim iDegrees As Integer
        Dim MinValue As Double
        Dim iMinutes As Integer
        Dim SecValue As Double
        Dim iSeconds As Integer
        Dim iSeconds10th As Integer

        ' Hold the Input Value
        DegValue = DecimalDegrees

        ' Get the Whole Degree Values from the Number
        iDegrees = Int(Math.Abs(DegValue))

        ' Get the Minutes
        MinValue = (Math.Abs(DegValue) - iDegrees) * 60

        ' Get the Whole Minutes from the Minutes Number
        iMinutes = Int(MinValue)

        ' Get the Seconds
        SecValue = (MinValue - iMinutes) * 60

        ' Get the Whole Seconds from the Seconds
        iSeconds = Int(SecValue)

        ' Get the Parts of 10th of a Second
        iSeconds10th = Int((SecValue - iSeconds) * 10)

        ' Figure the new Degs/Mins/Secs Value For Return
        If DecimalDegrees < 0 Then
            ' Negative values get three degree digits and 9 characters, e.g. -84.25 gives
            ' "-0841500"; DMSToDeg reads three degree digits from this length.
            DegToDMS = String.Format("-{0:000}{1:00}{2:00}{3:0}", iDegrees, iMinutes, iSeconds, iSeconds10th)
        Else
            ' Positive values get 8 characters, e.g. 38.5 gives "+3830000".
            DegToDMS = String.Format("+{0:00}{1:00}{2:00}{3:0}", iDegrees, iMinutes, iSeconds, iSeconds10th)
        End If

    End Function


    Public Function DMSToDeg(ByVal DMSDegrees As String) As String

        Dim PlusMinus As Integer
        Dim iDegrees As Integer
        Dim iMinutes As Integer
        Dim iSeconds As Integer
        Dim iSeconds10th As Integer


        ' Position 0 holds the sign character; 9-character strings take their sign from it.
        Select Case DMSDegrees.Length
            Case 8

                ' Figure out if the DMS is pos or neg
                PlusMinus = 1

                ' Get the Degrees, Minutes, Seconds, and 10ths if the string is 8 digits long.
                iDegrees = Val(DMSDegrees.Substring(1, 2))
                ' Val returns 0 for non-numeric text instead of failing.
                iMinutes = Val(DMSDegrees.Substring(3, 2))
                iSeconds = Val(DMSDegrees.Substring(5, 2))
                iSeconds10th = Val(DMSDegrees.Substring(7, 1))

            Case 9

                ' Figure out if the DMS is pos or neg
                PlusMinus = If(DMSDegrees.StartsWith("+"), 1, -1)

                ' Get the Degrees, Minutes, Seconds, and 10ths if the string is 9 digits long.
                iDegrees = Val(DMSDegrees.Substring(1, 3))
                iMinutes = Val(DMSDegrees.Substring(4, 2))
                iSeconds = Val(DMSDegrees.Substring(6, 2))
                iSeconds10th = Val(DMSDegrees.Substring(8, 1))

            Case Else : Return ""
            ' Invalid Format, so exit and return nothing
        End Select


        ' "-0841500" gives -(84 + 15/60) = -84.25, which is converted to text on return.
        DMSToDeg = PlusMinus * (iDegrees + iMinutes / 60 + iSeconds / 3600 + iSeconds10th / 36000)

    End Function


End Module
