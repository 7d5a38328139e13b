''' <summary>
''' Module of stateless routines; each result depends only on the arguments passed in.
''' </summary>
Public Module modProbability
    ''' <summary>
    ''' Filled by ComputeLeastSquares. The min/max fields hold the raw input values. For Power and
    ''' Exponential fits, slope, intercept, correlation and error fields refer to the
    ''' log-transformed values.
    ''' </summary>
    Public Structure structFitStats
        Dim XMin As Double
        Dim XMax As Double
        Dim YMin As Double
        Dim YMax As Double
        Dim NumPoints As Integer
        Dim Slope As Double
        Dim Intercept As Double
        Dim CorrCoef As Double
        Dim MeanAbsError As Double
        Dim RMSError As Double
        Dim NormRMSError As Double
        Dim IndexOfAgreement As Double
    End Structure

    ''' <summary>
    ''' Power fits ln y against ln x, and Exponential fits ln y against x. OneToOne gets no
    ''' transform, the same as Linear.
    ''' </summary>
    Public Enum enumCurveFit
        Linear
        Power
        Exponential
        OneToOne
    End Enum

    Public Sub CalcStats(ByVal Values() As Double, ByRef Sum As Double, ByRef Mean As Double, ByRef StdDev As Double,
                     ByRef Count As Integer, ByRef MinValue As Double, ByRef MaxValue As Double)
        'Computes the basic stats for an array (values must be in-order)

        Dim i As Integer
        Dim Sumsq As Double

        Sum = 0.0
        Sumsq = 0.0
        ' Starting at the opposite extremes lets the first value replace both; an empty array
        ' resets them to 0 below.
        MinValue = Double.MaxValue
        MaxValue = Double.MinValue

        For i = 0 To Values.Length - 1
            Sum = Sum + Values(i)
            Sumsq = Sumsq + Math.Pow(Values(i), 2)
            MinValue = Math.Min(MinValue, Values(i))
            MaxValue = Math.Max(MaxValue, Values(i))
        Next

        If Values.Length = 0 Then
            'No values
            Mean = 0.0
            StdDev = 0.0
            MinValue = 0.0
            MaxValue = 0.0
        ElseIf Values.Length = 1 Then
            'Only one value
            Mean = Values(0)
            StdDev = 0.0
        Else
            'Multiple values
            Mean = Sum / Values.Length
            ' Sample standard deviation (n-1 divisor) from one-pass sums. Example: 2, 4, 6 give
            ' Sum 12 and Sumsq 56, (3*56 - 144) / (3*2) = 4, StdDev 2.
            StdDev = Math.Sqrt((Values.Length * Sumsq - Math.Pow(Sum, 2)) / (Values.Length * (Values.Length - 1.0)))
        End If

        Count = Values.Length

    End Sub

    ''' <summary>
    ''' Hinges are the normal quartiles around the mean (about 0.674 standard deviations either
    ''' side), not sample quartiles. Fences lie 1.5 hinge ranges beyond them. Example: mean 10,
    ''' StdDev 2 give hinges near 8.65 and 11.35 and fences near 4.6 and 15.4.
    ''' </summary>
    Public Sub CalcStats(ByVal Values() As Double, ByRef Mean As Double, ByRef StdDev As Double,
                     ByRef LowerFence As Double, ByRef UpperFence As Double)
        'Computes the basic stats for an array (values must be in-order)

        Dim i As Integer
        Dim LowerHinge As Double
        Dim UpperHinge As Double
        Dim HingeRange As Double
        Dim Sum As Double
        Dim Sumsq As Double

        Sum = 0.0
        Sumsq = 0.0

        For i = 0 To Values.Length - 1
            Sum = Sum + Values(i)
            Sumsq = Sumsq + Math.Pow(Values(i), 2)
        Next

        ' An empty array makes Mean 0/0, which is NaN in Double arithmetic, not an exception. One
        ' value makes StdDev 0/0 as well.
        Mean = Sum / Values.Length
        StdDev = Math.Sqrt((Values.Length * Sumsq - Math.Pow(Sum, 2)) / (Values.Length * (Values.Length - 1.0)))

        LowerHinge = NormalInv(0.25) * StdDev + Mean
        UpperHinge = NormalInv(0.75) * StdDev + Mean
        HingeRange = UpperHinge - LowerHinge

        ' With one value or none, the hinges are NaN, so the fences are opened to the full Double
        ' range.
        If Values.Length <= 1 Then
            LowerFence = Double.MinValue
            UpperFence = Double.MaxValue
        Else
            LowerFence = LowerHinge - 1.5 * HingeRange
            UpperFence = UpperHinge + 1.5 * HingeRange
        End If

    End Sub

    ''' <summary>
    ''' Uses the (n+1)p rank rule with linear interpolation. The input is copied before sorting, so
    ''' the caller's array keeps its order. Example: with 9 values, 10% is rank 1.0 (the smallest
    ''' value), 50% is rank 5, and 95% is rank 9.5 &gt; 9, giving -1.
    ''' </summary>
    Public Sub CalcStats(ByVal Values() As Double, ByRef Percentiles() As Double)
        'Computes percentile values for 5, 10, 15, ... 90, 95

        Dim i As Integer
        Dim dblRank As Double
        Dim dblFraction As Double
        Dim sngValue As Double
        Dim lngRank As Integer
        Dim lstValues As List(Of Double)

        lstValues = New List(Of Double)
        lstValues.AddRange(Values)
        lstValues.Sort()

        ' ReDim replaces whatever array the caller passed; indexes 0..18 hold 5%, 10% ... 95%.
        ReDim Percentiles(18)

        For i = 1 To 19
            'Get computational value for this percentile
            dblRank = i * 5.0 * (lstValues.Count + 1) / 100

            ' A rank below 1 or above the count has no bracketing values, so -1 is stored instead.
            If dblRank < 1 Or dblRank > lstValues.Count Then
                Percentiles(i - 1) = -1
            Else

                'Parse out rank and fraction
                lngRank = CInt(Fix(dblRank))
                dblFraction = dblRank - lngRank

                'Get value of this rank
                sngValue = lstValues.Item(lngRank - 1)

                ' The rank can only equal the count exactly, which gives fraction 0 and no next
                ' value to interpolate toward.
                If lngRank = lstValues.Count Then
                    Percentiles(i - 1) = sngValue
                Else
                    Percentiles(i - 1) = sngValue + dblFraction * (lstValues.Item(lngRank) - sngValue)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Copies the pairs into a 2 x n array (row 0 = x, row 1 = y) and delegates.
    ''' </summary>
    Public Function ComputeLeastSquares(ByVal lstValues As List(Of Tuple(Of Double, Double)), ByVal FitType As enumCurveFit, ByRef Stats As structFitStats) As Boolean
        Dim x(,) As Double
        Dim i As Integer

        ReDim x(1, lstValues.Count - 1)

        For i = 0 To lstValues.Count - 1
            With lstValues.Item(i)
                x(0, i) = .Item1
                x(1, i) = .Item2
            End With
        Next

        Return ComputeLeastSquares(x, FitType, Stats)

    End Function

    ''' <summary>
    ''' Slope and intercept come from the regression. The error measures and IndexOfAgreement
    ''' compare y against x directly, treating x as the prediction. A log fit throws on any
    ''' non-positive value it needs. Returns True when a line is fitted or all y are equal, and
    ''' False otherwise, including when there are no points.
    ''' </summary>
    Public Function ComputeLeastSquares(ByVal Values(,) As Double, ByVal FitType As enumCurveFit, ByRef Stats As structFitStats) As Boolean
        'Performs least squares regression and computes various goodness-of-fit stats
        Dim i As Integer
        Dim x As Double
        Dim y As Double
        Dim SumX As Double
        Dim SumSQX As Double
        Dim SumY As Double
        Dim SumSQY As Double
        Dim SumXY As Double
        Dim SumE As Double
        Dim SumSQE As Double
        Dim SumPE As Double
        Dim MeanX As Double
        Dim MeanY As Double

        'Initialize values
        Stats.XMin = Double.MaxValue
        Stats.XMax = Double.MinValue
        Stats.YMin = Double.MaxValue
        Stats.YMax = Double.MinValue

        SumX = 0.0
        SumSQX = 0.0
        SumE = 0.0
        SumY = 0.0
        SumSQY = 0.0
        SumXY = 0.0
        SumPE = 0.0

        'Parse array
        Stats.NumPoints = Values.GetLength(1)
        For i = 0 To Stats.NumPoints - 1
            x = Values(0, i)
            y = Values(1, i)

            'Compute stats for graph
            Stats.XMin = Math.Min(Stats.XMin, x)
            Stats.XMax = Math.Max(Stats.XMax, x)
            Stats.YMin = Math.Min(Stats.YMin, y)
            Stats.YMax = Math.Max(Stats.YMax, y)

            Select Case FitType
                Case enumCurveFit.Linear
                    'No adjustment required
                Case enumCurveFit.Power
                    'Check for illegal points
                    If x <= 0 Or y <= 0 Then Throw New Exception("Cannot fit logarithmic data to non-positive data")
                    'Adjust values to logarithms to fit power function
                    x = Math.Log(x)
                    y = Math.Log(y)
                Case enumCurveFit.Exponential
                    'Check for illegal points
                    If y <= 0 Then Throw New Exception("Cannot fit logarithmic data to non-positive data")
                    'Adjust values to logarithms to fit exponential function
                    y = Math.Log(y)
                Case Else
                    'No adjustment required
            End Select

            'Add stats to total
            SumX += x
            SumSQX += Math.Pow(x, 2)
            SumY += y
            SumSQY += Math.Pow(y, 2)
            SumXY += x * y

            'Add to goodness-of-fit stats
            SumE += Math.Abs(y - x)
            SumSQE += Math.Pow((y - x), 2)

        Next

        ' Zero points make these divisions 0/0, which gives NaN.
        Stats.MeanAbsError = SumE / Stats.NumPoints
        Stats.RMSError = Math.Sqrt(SumSQE / Stats.NumPoints)
        Stats.NormRMSError = Stats.RMSError / Math.Sqrt(SumXY / Stats.NumPoints)

        ' A slope needs at least two points and spread in both x and y. The log transforms keep
        ' the ordering, so raw min/max show spread correctly.
        If Stats.NumPoints > 1 And Stats.YMax - Stats.YMin > 0 And Stats.XMax - Stats.XMin > 0 Then
            'Multiple data points
            Stats.Slope = (SumXY - SumX * SumY / Stats.NumPoints) / (SumSQX - Math.Pow(SumX, 2) / Stats.NumPoints)
            Stats.Intercept = (SumY - Stats.Slope * SumX) / Stats.NumPoints

            'Compute correlation coefficient and index of agreement
            MeanX = SumX / Stats.NumPoints
            MeanY = SumY / Stats.NumPoints
            ' These sums are reused as centred sums for the second pass. SumSQE from the first
            ' pass is kept for the index of agreement.
            SumSQX = 0
            SumSQY = 0
            SumXY = 0
            ' Log arguments were already checked positive in the first pass, so these logs are
            ' defined.
            For i = 0 To Stats.NumPoints - 1
                x = Values(0, i)
                y = Values(1, i)

                Select Case FitType
                    Case enumCurveFit.Linear
                        'No adjustment required
                    Case enumCurveFit.Power
                        'Adjust values to logarithms to fit power function
                        x = Math.Log(x)
                        y = Math.Log(y)
                    Case enumCurveFit.Exponential
                        'Adjust values to logarithms to fit exponential function
                        y = Math.Log(y)
                    Case Else
                        'No adjustment required
                End Select

                SumSQX += Math.Pow(x - MeanX, 2)
                SumSQY += Math.Pow(y - MeanY, 2)
                SumXY += (x - MeanX) * (y - MeanY)
                ' Both terms are measured from the mean of y, so IndexOfAgreement = 1 -
                ' sum((y-x)^2) / sum((|x-meanY| + |y-meanY|)^2). It is at most 1, and 1 means full
                ' agreement.
                SumPE += Math.Pow(Math.Abs(x - MeanY) + Math.Abs(y - MeanY), 2)
            Next

            ' The absolute value keeps CorrCoef in 0..1; the sign of the relationship is only in
            ' Slope.
            Stats.CorrCoef = Math.Abs(SumXY / Math.Sqrt(SumSQX * SumSQY))
            Stats.IndexOfAgreement = 1.0 - SumSQE / SumPE

            ComputeLeastSquares = True

        ElseIf Stats.YMin = Stats.YMax Then
            'Only one value - set slope to 0 and intercept to value
            Stats.Slope = 0
            Stats.Intercept = Stats.YMin
            Stats.CorrCoef = 1
            Stats.IndexOfAgreement = 1
            ComputeLeastSquares = True
        Else
            'No values but no errors
            ComputeLeastSquares = False
        End If

    End Function


    ''' <summary>
    ''' Frequency factor K = 2/g * ((1 + g*z/6 - g^2/36)^3 - 1), where z is the normal deviate.
    ''' Example: Prob 0.5 and Skew 0.6 give z 0 and K about -0.099.
    ''' </summary>
    Public Function LP3(ByVal Prob As Double, ByVal Skew As Double) As Double
        'Returns X, given P and G (converges within 0.002 standard deviations)
        Dim X As Double

        X = NormalInv(Prob)

        If Skew = 0 Then
            LP3 = X
        Else
            LP3 = 2 / Skew * (1.0 + Skew * X / 6.0 - Skew ^ 2 / 36.0) ^ 3 - 2 / Skew
        End If

    End Function

    ''' <summary>
    ''' Uses CDF = (1 + erf(z/sqrt 2)) / 2. Negative z uses the symmetry CDF(z) = 1 - CDF(|z|).
    ''' </summary>
    Public Function Normal(ByVal z As Double) As Double
        'Returns probability Prob(Z<z) with >=7-digit precision
        '(0<=Prob<=1 for z such that -1.e8<=z<=1.e8) 
        'Reference: Computation of special functions', Shanjie Zhang and Jianming Jin, Wiley, 1996. 

        If z < 0 Then
            'Using ERF function
            Normal = 1.0 - 0.5 * (1.0 + ERF(Math.Abs(z) * Math.Sqrt(0.5)))
        Else
            Normal = 0.5 * (1.0 + ERF(Math.Abs(z) * Math.Sqrt(0.5)))
        End If

    End Function

    ''' <summary>
    ''' Closed-form rational approximation with no iteration. Prob at or outside 0 and 1 assigns
    ''' nothing, so the default 0 is returned.
    ''' </summary>
    Public Function NormalInv(ByVal Prob As Double) As Double
        'Returns Z given P (converges within 0.002 standard deviations)
        Dim t As Double
        Dim z As Double

        If Prob <= 0 Or Prob >= 1 Then
            'Return no value
        ElseIf Prob = 0.5 Then
            NormalInv = 0.0
        Else
            If Prob < 0.5 Then
                ' t comes from the smaller tail. Example: Prob 0.25 gives t about 0.693 and z
                ' about -0.675.
                t = -Math.Log(2 * Prob)
            Else
                t = -Math.Log(2 * (1 - Prob))
            End If

            z = -Math.Sqrt(t * t * ((4.0 * t + 100.0) * t + 205.0) / (((2.0 * t + 56.0) * t + 192.0) * t + 131.0))

            ' The formula gives the lower-tail deviate, so the upper half takes its mirror image.
            If Prob > 0.5 Then z = -z

            NormalInv = z
        End If

    End Function

    Public Function ERF(ByVal X As Double) As Double
        'ErrorFunction
        'Reference: Numerical Recipes in C. 6.2. Incomplete Gamma Function
        '           and Error Function

        'Accuracy level - 0.00000000001(EPS)
        'Calculation level - X<3.5   -> Series
        '                    X>=3.5  -> ContinuedFraction
        Dim EPS As Double = 0.00000000001
        Dim X2 As Double
        Dim Mol As Double
        Dim Del As Double
        Dim I As Short
        Dim Res As Double
        Dim Exr As Double
        Dim RetVal As Double

        X2 = X * X

        ' The series part stops when a term falls below 1e-11 of the sum or after 50 terms. It is
        ' odd in X through the leading X factor.
        If Math.Abs(X) < 3.5 Then
            'Series calculation
            Mol = 1.0
            Del = 1.0

            I = 1
            Do
                Del = Del * X2 / (I + 0.5)
                Mol = Mol + Del
                If Math.Abs(Del) <= Math.Abs(Mol) * EPS Then Exit Do
                I = I + 1
            Loop While I <= 50

            Exr = 2.0 / Math.Sqrt(Math.PI) * X * Math.Exp(-X2)
            Res = Exr * Mol
            RetVal = Res
        Else
            'Continued fraction calculation
            'NOTE: as X gets large, this function converges to 1
            Mol = 1.0
            Del = 1.0

            I = 1
            Do
                ' The asymptotic terms shrink only while I - 0.5 < X^2. At X = 3.5, X^2 is 12.25,
                ' so the terms shrink through I = 12; hence the fixed count.
                Del = -Del * (I - 0.5) / X2
                Mol = Mol + Del
                I = I + 1
            Loop While I <= 12

            Exr = Math.Exp(-X2) / (Math.Abs(X) * Math.Sqrt(Math.PI))
            Res = 1.0 - Exr * Mol
            RetVal = Res
            ' Negated so that erf stays odd for negative X.
            If X < 0 Then RetVal = -RetVal
        End If

        ERF = RetVal

    End Function

    Public Function Normal_Cumulative(ByVal Z As Double) As Double
        'Returns a cumulative normal distribution, based on the std normal distribution Z
        Dim k As Double

        'Reference: Abramowitz, M. and I. A. Stegun (1964) Handbook of Mathematical
        'Functions. Dover Books on Mathematics.

        k = 1 / (1 + 0.2316419 * Math.Abs(Z))
        ' k ends as the upper-tail area beyond |Z|.
        k = Normal_density(Math.Abs(Z)) * (0.31938153 * k - 0.356563781 * k ^ 2 + _
            1.781477937 * k ^ 3 - 1.821255978 * k ^ 4 + 1.330274429 * k ^ 5)

        ' The tail area for |Z| gives 1 - k for positive Z and k itself for Z <= 0, by symmetry.
        If Z > 0 Then
            Normal_Cumulative = 1 - k
        Else
            Normal_Cumulative = k
        End If

    End Function

    Public Function Normal_density(ByVal Z As Double) As Double
        'Returns the normal density for a given Z value

        'Reference: Jondrow, J., C.A. Knox Lovell, I. Materov and P. Schmidt (1982)
        'On the estimation of technical efficiency in the stochastic frontier
        ' production model.  Journal of Econometrics 19, pp. 233-238.

        Normal_density = Math.Exp(-Z * Z / 2) / Math.Sqrt(2 * Math.PI)

    End Function

    ''' <summary>
    ''' Valid only for x &gt; 0; SerApprox / x feeds a logarithm.
    ''' </summary>
    Private Function LogGamma(ByVal x As Double) As Double
        'Reference: Numerical Recipes in C. 6.1. Gamma Function, Beta Function,
        '           Factorials
        Dim Cof(5) As Double
        Dim SerApprox As Double
        Dim StepSer As Double
        Dim Temp1 As Double
        Dim Temp2 As Double
        Dim I As Integer

        Cof(0) = 76.18009172947146
        Cof(1) = -86.50532032941678
        Cof(2) = 24.01409824083091
        Cof(3) = -1.231739572450155
        Cof(4) = 1.208650973866179E-03
        Cof(5) = -5.395239384953E-06

        StepSer = 0.9189385332046728
        Temp1 = x + 1
        Temp2 = x + 5.5
        SerApprox = 1.000000000190015

        For I = 0 To 5
            SerApprox = SerApprox + Cof(I) / Temp1
            Temp1 = Temp1 + 1
        Next

        LogGamma = StepSer + (x + 0.5) * Math.Log(Temp2) - Temp2 + Math.Log(SerApprox / x)

    End Function

    ''' <summary>
    ''' Regularised incomplete beta for 0 &lt;= x &lt;= 1. Above the split point (a+1)/(a+b+2), the
    ''' symmetry I_x(a,b) = 1 - I_(1-x)(b,a) keeps the continued fraction on its fast-converging
    ''' side.
    ''' </summary>
    Private Function BetaInc(ByVal a As Double, ByVal b As Double, ByVal x As Double) As Double
        'Incomplete Beta Function
        'Reference: Numerical Recipes in C. 6.4. Beta Functon
        Dim BT As Double
        Dim RetVal As Double

        ' At the end points BT = 0 yields exactly 0 or 1 and keeps Log(0) out of the computation.
        If x = 0 OrElse x = 1 Then
            BT = 0
        Else
            BT = Math.Exp(LogGamma(a + b) - LogGamma(a) - LogGamma(b) +
                          a * Math.Log(x) + b * Math.Log(1 - x))
        End If

        If x < (a + 1) / (a + b + 2) Then
            RetVal = BT * BetaIncCf(a, b, x) / a
        Else
            RetVal = 1 - BT * BetaIncCf(b, a, 1 - x) / b
        End If

        BetaInc = RetVal

    End Function

    ''' <summary>
    ''' Modified Lentz evaluation with one even and one odd step per pass. FpMin replaces near-zero
    ''' denominators.
    ''' </summary>
    Private Function BetaIncCf(ByVal a As Double, ByVal b As Double, ByVal x As Double) As Double
        'Incomplete Beta Function with continued fraction formula
        Dim MaxI As Integer = 100
        Dim Eps As Double = 0.0000003
        Dim FpMin As Double = 0.000000000000000000000000000001
        Dim I As Integer
        Dim I2 As Integer
        Dim Aa As Double
        Dim C As Double
        Dim D As Double
        Dim Del As Double
        Dim H As Double
        Dim Qab As Double
        Dim Qam As Double
        Dim Qap As Double

        Qab = a + b
        Qap = a + 1
        Qam = a - 1
        C = 1
        D = 1 - Qab * x / Qap

        If Math.Abs(D) < FpMin Then D = FpMin
        D = 1.0 / D
        H = D

        For I = 1 To MaxI
            I2 = 2 * I
            Aa = I * (b - I) * x / ((Qam + I2) * (a + I2))
            D = 1.0 + Aa * D

            If Math.Abs(D) < FpMin Then D = FpMin
            C = 1.0 + Aa / C

            If Math.Abs(C) < FpMin Then C = FpMin
            D = 1.0 / D
            H = H * D * C
            Aa = -(a + I) * (Qab + I) * x / ((a + I2) * (Qap + I2))
            D = 1.0 + Aa * D

            If Math.Abs(D) < FpMin Then D = FpMin
            C = 1.0 + Aa / C

            If Math.Abs(C) < FpMin Then C = FpMin
            D = 1.0 / D
            Del = D * C
            H = H * Del

            If Math.Abs(Del - 1.0) < Eps Then Exit For
        Next

        If I > MaxI Then
            Throw New Exception("BetaIncCf() failure ")
        End If

        BetaIncCf = H

    End Function

    ''' <summary>
    ''' P(F &lt;= x) = I_p(df1/2, df2/2) with p = df1*x/(df1*x + df2). Example: x = 1 with df1 = df2
    ''' gives p 0.5 and a result of 0.5.
    ''' </summary>
    Public Function FDist(ByVal x As Double, ByVal df1 As Double, ByVal df2 As Double) As Double
        'Computes the probability for an F-distribution (to compare value with a critical F-Value
        'use 1.0 - FDist(value). If prob = 0.95, then value < critical F-Value.
        'Reference: Numerical Recipes in C. 6.4. Beta Functon
        Dim P As Double

        P = df1 * x / (df1 * x + df2)
        FDist = BetaInc(df1 / 2, df2 / 2, P)

    End Function


End Module
