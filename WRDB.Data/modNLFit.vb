Imports System.Windows.Forms

''' <summary>
''' Arrays here are 1-based; element 0 is never used. The period reaches the model only through
''' shared module fields, so only one fit can run at a time.
''' </summary>
Public Module modNLFit 'Copied from Modeling Tools on 1/13/10

    'PROGRAM TO SOLVE FOR CO-EFFICIENTS A GIVEN SET OF N+1 VARIABLES
    'BY MINIMIZING THE SUM OF THE SQUARED DIFFERENCE
    'REFERENCES:
    '1.  ICSP CODE TITLED: NLACS, WRITTEN IN FORTRAN AND AVAILABLE FROM THE STATITISCAL COMPUTING PORTFOLIO OR INTERNATIONAL MATH LIBS
    'LOGIC STEPS
    'P= VALUES OF CO-EFFICIENTS
    'SQUARED SUM FUNCTION ASSIGNS HELPER VARIABLE VALUE TO SQUARED SUM
    'WHERE f(x)=y
    'PI IS THE BEST ESTIMATE
    'PU, PL UPPER AND LOWER BOUNDARIES ON THE ACCEPTABLE SOLUTION

    Public SineCurvePeriod As Integer
    Private SineCurvePeriodExact As Double
    ''' <summary>
    ''' ComputeSineCurve treats reaching exactly this count as non-convergence.
    ''' </summary>
    Public MaxIterations As Integer = 100

    ''' <summary>
    ''' Fits Y = M + A*sin(2*Pi/Period*T + C) by bounded nonlinear least squares. Value needs at
    ''' least as many elements as Date_Time. On success it sets CM, CA, CC, StdDev and Description;
    ''' on False they keep their incoming values.
    ''' </summary>
    Public Function ComputeSineCurve(ByRef Date_Time As Double(), ByVal Value As Double(), ByRef CM As Double, ByRef CA As Double, ByRef CC As Double, ByRef Period As Double, ByRef StdDev As Double, ByRef Description As String) As Boolean
        Dim I As Integer
        Dim x As Double()
        Dim y As Double()
        Dim Suggested As Double()
        Dim Minimum As Double()
        Dim Maximum As Double()
        Dim Estimate As Double()
        Dim StandardError As Double()
        Dim i1 As Integer
        Dim ii As Integer
        Dim NumData As Integer
        Dim MaxValue As Double
        Dim MinValue As Double
        Dim StdErrMeanVal As Double
        Dim StdErrAmpVal As Double
        Dim StdErrPhaseVal As Double
        Dim NumIterations As Integer
        Dim msg As String
        Dim Sum As Double
        Dim SumSq As Double
        Dim Residual As Double
        Dim LoFound As Boolean

        ' Parameter index 1 is the mean, 2 the amplitude and 3 the phase.
        ReDim Suggested(3), Minimum(3), Maximum(3), Estimate(3), StandardError(3)
        NumData = 0
        MinValue = Double.MaxValue
        MaxValue = Double.MinValue
        ' Sized Length+1 because the fitting routines read points 1..M.
        ReDim x(Date_Time.Length), y(Value.Length)

        'Organize data by dateTime
        NumData = Date_Time.Length
        For I = 1 To NumData
            x(I) = Date_Time(I - 1)
            y(I) = Value(I - 1)
            MinValue = Math.Min(MinValue, y(I))
            MaxValue = Math.Max(MaxValue, y(I))
        Next


        'Define default values
        Suggested(1) = (MinValue + MaxValue) / 2
        Minimum(1) = MinValue
        Maximum(1) = MaxValue

        Suggested(2) = (MaxValue - MinValue) / 2
        Minimum(2) = 0
        Maximum(2) = (MaxValue - MinValue) / 2

        Suggested(3) = Math.PI
        Minimum(3) = 0
        Maximum(3) = Math.PI * 2

        ' The Integer field holds Period rounded; the model function uses the unrounded copy.
        SineCurvePeriod = Period
        SineCurvePeriodExact = Period

        NLFIT(3, NumData, x, y, Suggested, Maximum, Minimum, Estimate, StandardError, NumIterations)

        'Results are not garanteed to be good

        'Display messages to user
        msg = "\n\nTry the following approaches to achieve an acceptable curve fit:\n\n" &
                "\t\b Adjust or delete outlier data points\n" &
                "\t\b Try a different curve fit (fewer parameters are easier to fit)\n" &
                "\t\b Adjust your seed, minimum and maximum values.\n" &
                "\t\b Try to get a good starting 'eye-ball' fit before recalculating."

        If NumIterations = MaxIterations Then
            MessageBox.Show(String.Format("The non-linear curve-fit algorithm was unable to converge on a solution in the maximum number of iterations ({0}).{1}", MaxIterations, msg).ToFmt(),
                            "Non-Linear Curve Fit Non-Convergence Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            'Valid solution or successfully bound by maximum/minimum number of iterations

            'Check for minima
            For ii = 1 To 3
                ' A parameter within 0.0001 of either bound counts as stuck there. A single
                ' iteration means the first round already ended the search.
                If Math.Abs(Estimate(ii) - Minimum(ii)) < 0.0001 Or Math.Abs(Estimate(ii) - Maximum(ii)) < 0.0001 Then
                    LoFound = True
                End If
            Next

            If LoFound Or NumIterations = 1 Then
                MessageBox.Show(String.Format("The non-linear curve-fit algorithm stopped after {0} iterations with one or more parameters set to the minimum or maximum allowable value, indicating that an acceptable solution could not be found.{1}", NumIterations, msg).ToFmt(),
                                "Non-Linear Curve Fit Non-Convergence Error",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'Computes errors
            Sum = 0
            SumSq = 0
            For i1 = 1 To NumData
                Residual = Estimate(1) + Estimate(2) * Math.Sin(2 * Math.PI / Period * x(i1) + Estimate(3)) - y(i1)
                Sum = Sum + Residual
                SumSq = SumSq + Residual * Residual
            Next
            ' Uses the n-1 divisor with the same one-pass form as CalcStats; one data point gives
            ' 0/0.
            StdDev = Math.Sqrt((NumData * SumSq - Sum * Sum) / (NumData * (NumData - 1.0)))

            StdErrMeanVal = StandardError(1)
            StdErrAmpVal = StandardError(2)
            StdErrPhaseVal = StandardError(3)

            ' Description keeps the literal \n sequences, since String.Format does not interpret
            ' backslash escapes. Only the message text below goes through ToFmt.
            Description = String.Format("Iterations: {0}\n" &
                                        "No. of points: {1}\n" &
                                        "Period: {2}\n" &
                                        "Mean = {3:N4}\n" &
                                        "Amplitude = {4:N4}\n" &
                                        "Phase Angle = {5:N4}\n" &
                                        "Std Dev Mean = {6:N4}\n" &
                                        "Std Dev Amp. = {7:N4}\n" &
                                        "Std Dev Phase = {8:N4}\n" &
                                        "Std Dev Residuals = {9:N4}",
                                        NumIterations,
                                        NumData,
                                        Period,
                                        Estimate(1),
                                        Estimate(2),
                                        Estimate(3),
                                        StdErrMeanVal,
                                        StdErrAmpVal,
                                        StdErrPhaseVal,
                                        StdDev)

            MessageBox.Show(String.Format("Form of the equation is:\n\n" &
                                          "\tY = M + A * sin(2*Pi/{0} * T + C)\n\n" &
                                          "where:\t" &
                                          "M = mean value\n\t" &
                                          "A = amplitude\n\t" &
                                          "C = phase angle\n\t" &
                                          "Y = predicted value\n\t" &
                                          "T = Julian date (1/1/1900 00:00 = 1.00).\n\n" &
                                          "Results of non-linear solution fit:\n\n" &
                                          "{1}", Period, Description).ToFmt(),
                                          "Fit Sine Curve Results",
                                          MessageBoxButtons.OK, MessageBoxIcon.Information)

            CM = Estimate(1)
            CA = Estimate(2)
            CC = Estimate(3)

            Return True
        End If

    End Function

    ''' <summary>
    ''' Evaluates the sine model at data point n with parameters p(1..3). All the Static locals are
    ''' reassigned on every call, so no value carries over between calls.
    ''' </summary>
    Private Sub userfunc(ByRef n As Integer, ByRef x() As Double, ByRef p() As Double, ByRef y As Double)
        Static a0 As Double
        Static a1 As Double
        Static a2 As Double
        Static delta As Double
        a0 = p(1)
        a1 = p(2)
        a2 = p(3)
        delta = Math.PI * 2 / SineCurvePeriodExact
        y = a0 + a1 * Math.Sin(delta * x(n) + a2)
    End Sub

    ''' <summary>
    ''' One-sided Jacobi rotations orthogonalise the columns of BMATRIX pairwise, for at most 10
    ''' sweeps. On exit EMATRIX holds the column norms and the columns are normalised. For the
    ''' symmetric scaled matrix EXPLORE passes in, these approximate its eigenvalues and
    ''' eigenvectors.
    ''' </summary>
    Public Sub DECOMPOSE(ByRef N As Integer, ByRef EMATRIX() As Double, ByRef BMATRIX(,) As Double)
        'REFERENCE:  MATHEMATICAL SOFTWARE, SYMPOSIUM PROCEEDINGS, UNIVERSITY OF WISCONSIN
        'COMPENTS OF THE PROG:  C=COSINES, S=SINES
        Dim DD1 As Double
        Dim CSQU As Double
        Dim CS As Double
        Dim COS As Double
        Dim SIN As Double
        Dim COSSIN As Double
        Dim X1 As Double
        Dim X2 As Double
        Dim YSAV As Double
        Dim XSAV As Double
        Dim P As Integer
        Dim ITER As Integer
        Dim I As Integer
        Dim J As Double
        Dim K As Integer
        Dim IM1 As Integer
        Dim NV As Integer
        Dim NT As Integer
        Dim EPS As Double

        EPS = 0.00000001
        ITER = 10
        K = 0
        ' NT counts the pairs left in the current sweep (3 pairs for N = 3). An untouched pair
        ' decrements it and any rotation resets it, so the loop ends after a full sweep with
        ' nothing to rotate.
        NV = N * (N - 1) / 2
        NT = NV
        Do
            K = K + 1
            IM1 = N - 1
            For I = 1 To IM1
                For J = I + 1 To N
                    CS = 0
                    CSQU = 0
                    COSSIN = 0
                    For P = 1 To N
                        XSAV = BMATRIX(P, I)
                        YSAV = BMATRIX(P, J)
                        CS = CS + XSAV * YSAV
                        CSQU = CSQU + XSAV * XSAV
                        COSSIN = COSSIN + YSAV * YSAV
                    Next

                    X1 = Math.Sqrt(COSSIN * CSQU)
                    If X1 > 0 Then
                        X2 = Math.Abs(CS / X1)
                    Else
                        X2 = 0
                    End If

                    CS = CS + CS
                    DD1 = CSQU - COSSIN
                    If X2 <= EPS And DD1 >= 0 Then
                        NT = NT - 1
                    Else
                        ' Picks whichever of tan(2*theta) or its inverse is at most 1 in
                        ' magnitude, to avoid overflow. COS and SIN then hold cos and sin of
                        ' 2*theta, and the half-angle step below turns them into cos and sin of
                        ' theta.
                        If Math.Abs(DD1) >= Math.Abs(CS) Then
                            X1 = Math.Abs(CS / DD1)
                            COS = 1.0 / Math.Sqrt(1.0 + X1 * X1)
                            SIN = X1 * COS
                        Else
                            X1 = Math.Abs(DD1 / CS)
                            SIN = 1.0 / Math.Sqrt(1.0 + X1 * X1)
                            COS = SIN * X1
                        End If

                        COS = Math.Sqrt((1.0 + COS) / 2.0)
                        SIN = SIN / (COS + COS)
                        ' Swapping rotates by the complementary angle, which moves the larger norm
                        ' into column I.
                        If DD1 < 0 Then
                            X1 = COS
                            COS = SIN
                            SIN = X1
                        End If
                        If CS < 0 Then SIN = -SIN
                        For P = 1 To N
                            X1 = BMATRIX(P, I)
                            BMATRIX(P, I) = BMATRIX(P, J) * SIN + X1 * COS
                            BMATRIX(P, J) = BMATRIX(P, J) * COS - X1 * SIN
                        Next
                        NT = NV

                    End If
                Next
            Next
        Loop While Not (NT <= 0 Or K = ITER)

        For I = 1 To N
            EMATRIX(I) = 0
            For P = 1 To N
                EMATRIX(I) = EMATRIX(I) + BMATRIX(P, I) * BMATRIX(P, I)
            Next
            EMATRIX(I) = Math.Sqrt(EMATRIX(I))
        Next

        ' Zero-norm columns stay unscaled to avoid dividing by zero.
        For I = 1 To N
            If EMATRIX(I) <> 0 Then
                For P = 1 To N
                    BMATRIX(P, I) = BMATRIX(P, I) / EMATRIX(I)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scales the normal matrix to unit diagonal, with C(i,j) = XINFO(i,j)/(d(i)*d(j)); example:
    ''' diagonal 4 and 9 with off-diagonal 3 give d 2 and 3 and C(1,2) 0.5. When IRESP is 0, the
    ''' decomposition arrays keep their previous contents.
    ''' </summary>
    Public Sub EXPLORE(ByRef N As Integer, ByRef M As Integer, ByRef x() As Double, ByRef y() As Double, ByRef P() As Double, ByRef GMATRIX() As Double, ByRef d() As Double, ByRef XINFO(,) As Double, ByRef EMATRIX() As Double, ByRef CMATRIX(,) As Double, ByRef BMATRIX(,) As Double, ByRef IRESP As Integer)
        Dim J As Integer
        Dim I As Integer
        Call FILL(N, M, x, y, P, GMATRIX, d, XINFO, IRESP)
        If IRESP <> 0 Then
            For I = 1 To N
                For J = I To N
                    CMATRIX(I, J) = XINFO(I, J) / d(I) / d(J)
                    CMATRIX(J, I) = CMATRIX(I, J)
                Next
            Next
            For I = 1 To N
                For J = 1 To N
                    BMATRIX(I, J) = CMATRIX(I, J)
                Next
            Next
            Call DECOMPOSE(N, EMATRIX, BMATRIX)
        End If
    End Sub

    ''' <summary>
    ''' Builds XINFO = J'J and GMATRIX = J'r from numerical derivatives, with residual r = model -
    ''' observed, and d as the square root of the diagonal. Only the upper triangle is summed, then
    ''' mirrored. IRESP becomes 0 when some parameter has no effect at any point.
    ''' </summary>
    Public Sub FILL(ByRef N As Integer, ByRef M As Integer, ByRef x() As Double, ByRef y1() As Double, ByRef P() As Double, ByRef GMATRIX() As Double, ByRef d() As Double, ByRef XINFO(,) As Double, ByRef IRESP As Integer)
        Dim BBB As Double
        Dim DR As Double
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim DIF() As Double

        ReDim DIF(M)
        IRESP = 1
        For J = 1 To N
            For K = J To N
                XINFO(J, K) = 0
            Next
            GMATRIX(J) = 0
        Next
        For I = 1 To M
            Call PARDIF(N, I, x, P, DIF)
            Call userfunc(I, x, P, BBB)

            'DR is the residual
            DR = BBB - y1(I)
            For J = 1 To N

                For K = J To N
                    XINFO(J, K) = XINFO(J, K) + DIF(J) * DIF(K)
                Next
                GMATRIX(J) = GMATRIX(J) + DIF(J) * DR
            Next
        Next
        For J = 1 To N
            d(J) = Math.Sqrt(XINFO(J, J))
            If d(J) = 0 Then IRESP = 0
            For K = 1 To J - 1
                XINFO(J, K) = XINFO(K, J)
            Next
        Next

        'Clear out the DIF array
        Array.Clear(DIF, 0, DIF.Length)

    End Sub

    ''' <summary>
    ''' XINV = D^-1 (C + XMY*I)^-1 D^-1 built from the decomposition, and P1 = P - XINV*G. A larger
    ''' XMY gives a shorter, more gradient-like step. And binds tighter than Or, so at XMY = 0
    ''' eigenvalues up to 1e-6 are dropped.
    ''' </summary>
    Public Sub FIND(ByRef N As Integer, ByRef EMATRIX() As Double, ByRef BMATRIX(,) As Double, ByRef d() As Double, ByRef XINV(,) As Double, ByRef GMATRIX() As Double, ByRef P() As Double, ByRef P1() As Double, ByRef XMY As Double)
        Dim Y As Double
        Dim I As Integer
        Dim K As Integer
        Dim J As Integer
        For J = 1 To N
            For K = J To N
                Y = 0
                For I = 1 To N
                    If XMY > 0 Or XMY = 0 And EMATRIX(I) > 0.000001 Then
                        Y = Y + BMATRIX(J, I) * BMATRIX(K, I) / d(J) / d(K) / (EMATRIX(I) + XMY)
                    End If
                Next
                XINV(J, K) = Y
                XINV(K, J) = Y
            Next
        Next
        For J = 1 To N
            Y = 0
            For K = 1 To N
                Y = Y - XINV(J, K) * GMATRIX(K)
            Next
            P1(J) = P(J) + Y
        Next
    End Sub

    'N = Number of parameters to be fitted. M = Total number of data points. Data Points are in the x and Y arrays.
    '   Pi contains the best estimate of the parameters to be fitted on input. PU, and PL are the upper and lower bounds on the acceptable solution. It is a good idea to avoid trivial
    '   minima or maxima. The user MUST ensure that some of the
    '   possible values DO lie outside these bounds. The bounds are
    '   expected to be large. If they are small, the final value of the
    '   parameters being estimated may be determined by the particular
    '   bound, rather than the true probable value. POPT returns the fitted parameters.
    Public Sub NLFIT(ByRef N As Integer, ByRef M As Integer, ByRef x() As Double, ByRef Y() As Double, ByRef Pi() As Double, ByRef PU() As Double, ByRef PL() As Double, ByRef POPT() As Double, ByRef SDev() As Double, ByRef NITER As Integer)
        'SDEV is the standard deviation for the parameters being estimated.
        '   NITER is replaced in the subroutine by the number of iterations used.
        '   The sub stops after MaxIterations iterations or when the parameters
        '   and the fit no longer change from iteration to iteration.

        Dim F As Double
        Dim F1 As Double
        Dim FX As Double
        Dim I As Integer
        Dim L As Integer
        Dim K As Integer
        Dim MAXITER As Integer
        Dim EPS As Double
        Dim EPSMAX As Double
        Dim scale As Double
        Dim ISTOP As Integer
        Dim ISIG As Integer
        Dim IE As Integer
        Dim IRESP As Integer
        Dim X1() As Double
        Dim P() As Double
        Dim P1() As Double
        Dim GMATRIX() As Double
        Dim d() As Double
        Dim XINFO(,) As Double
        Dim EMATRIX() As Double
        Dim CMATRIX(,) As Double
        Dim BMATRIX(,) As Double
        Dim XINV(,) As Double
        ReDim X1(N), P(N), P1(N), GMATRIX(N), d(N), XINFO(N, N), EMATRIX(N), CMATRIX(N, N), BMATRIX(N, N), XINV(N, N)

        MAXITER = MaxIterations
        EPSMAX = 0.0001
        scale = 1000000
        EPS = 0.01
        NITER = 0
        For I = 1 To N
            P(I) = Pi(I)
            X1(I) = P(I)
        Next

        ' F is the best sum of squares so far; F1 keeps the previous best for SCHECK's
        ' relative-change test.
        Call SQUARESUM(M, P, x, Y, F)
        F1 = F
        Do
            ISTOP = 0

            'Find errors. DR contains the best estimate of correlation matrix
            '   D contains the best estimate of the r.m.s errors
            Call EXPLORE(N, M, x, Y, P, GMATRIX, d, XINFO, EMATRIX, CMATRIX, BMATRIX, IRESP)
            NITER = NITER + 1

            If IRESP <> 0 Then
                'Find new values from errors
                Do While EPS <= scale And ISTOP = 0

                    'Find new parameters based on new values
                    Call FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, P, P1, EPS)

                    'Check to see if the new points are in the inclusive range
                    '   specified by the user. If so IE will be equal to 1
                    IE = 1

                    For I = 1 To N
                        If P1(I) >= PU(I) Or P1(I) <= PL(I) Then IE = 0
                    Next

                    'If the new values are in the specified range calculate
                    '   the sum of the squares of the differences between
                    '   the observed and predicted values
                    If IE = 1 Then
                        Call SQUARESUM(M, P1, x, Y, FX)
                        ' A step may be up to EPSMAX worse than the current best and still be
                        ' accepted.
                        If FX < F + EPSMAX Then
                            ISTOP = 1
                            F1 = F

                            'if the sum of the squares is < the best
                            'value obtained thus far then assign FX to
                            'F and reduce the step size.  FX is the best
                            'value of the sum of the squares obtained thus far.
                            F = FX
                            EPS = EPS / 100
                            For I = 1 To N
                                ' X1 keeps the previous parameters for SCHECK.
                                X1(I) = P(I)
                                P(I) = P1(I)
                            Next
                        End If
                    End If

                    EPS = EPS * 10
                Loop
            End If
            ' The search ends at MAXITER, when no damping level gave an acceptable step, or when
            ' parameters and F both changed by less than 1e-5 relative. IRESP 0 leaves ISTOP 0,
            ' which also ends it.
            Call SCHECK(N, P, X1, F, F1, ISIG)
        Loop While Not (NITER = MAXITER Or ISTOP = 0 Or ISIG = 0)

        'Was there a valid solution?
        If ISTOP = 1 Then
            ' Rebuilds the decomposition at the final parameters so the standard errors below
            ' match P.
            Call EXPLORE(N, M, x, Y, P, GMATRIX, d, XINFO, EMATRIX, CMATRIX, BMATRIX, IRESP)
        End If

        If IRESP <> 0 Then
            Call FIND(N, EMATRIX, BMATRIX, d, XINV, GMATRIX, P, P1, EPS)
            'I Think here we want M > N
            If M > N Then
                For L = 1 To N
                    ' Variance of the residuals with M - N degrees of freedom times the diagonal
                    ' of the damped inverse, using the current EPS. Example: F 8, M 11, N 3 give
                    ' sqrt(XINV(L,L)). SDev stays unchanged when M <= N or IRESP is 0.
                    SDev(L) = Math.Sqrt(XINV(L, L) * F / (M - N))
                Next
                Call SCHECK(N, P1, P, F, FX, ISIG)
            End If
        End If

        For K = 1 To N
            POPT(K) = P(K)
        Next

        'Clear variables to make sure everything is good
        Array.Clear(X1, 0, X1.Length)
        Array.Clear(P, 0, P.Length)
        Array.Clear(P1, 0, P1.Length)
        Array.Clear(GMATRIX, 0, GMATRIX.Length)
        Array.Clear(d, 0, d.Length)
        Array.Clear(XINFO, 0, XINFO.Length)
        Array.Clear(EMATRIX, 0, EMATRIX.Length)
        Array.Clear(CMATRIX, 0, CMATRIX.Length)
        Array.Clear(BMATRIX, 0, BMATRIX.Length)
        Array.Clear(XINV, 0, XINV.Length)
    End Sub

    ''' <summary>
    ''' Central differences with step h = 1% of each parameter, or 0.01 when it is zero; example: p
    ''' = 3 gives h = 0.03. One parameter is perturbed at a time and restored afterwards.
    ''' </summary>
    Public Sub PARDIF(ByRef N As Integer, ByRef k As Integer, ByRef x() As Double, ByRef p() As Double, ByRef DIF() As Double)
        'Returns the numerical derivatives of the model function at point k with respect to each parameter
        Dim DX As Double
        Dim Y1 As Double
        Dim Y2 As Double
        Dim P1 As Double
        Dim P2 As Double
        Dim I As Integer

        Dim PN() As Double
        Dim PP() As Double
        ReDim PN(N), PP(N)

        DX = 0.01
        For I = 1 To N
            PN(I) = p(I)
            PP(I) = p(I)
        Next

        For I = 1 To N
            P2 = p(I)
            P1 = DX * P2
            If P2 = 0 Then P1 = DX
            PN(I) = P2 + P1
            PP(I) = P2 - P1
            Call userfunc(k, x, PN, Y1)
            Call userfunc(k, x, PP, Y2)

            DIF(I) = (Y1 - Y2) / 2 / P1
            PN(I) = P2
            PP(I) = P2
        Next

        Array.Clear(PN, 0, PN.Length)
        Array.Clear(PP, 0, PP.Length)
    End Sub

    ''' <summary>
    ''' ISIG 1 means still changing: some parameter or the objective moved by more than 1e-5
    ''' relative. Zero Q1 entries are skipped to avoid division by zero. Example: Q1 2 and Q2
    ''' 2.00001 differ by 5e-6, which is not significant.
    ''' </summary>
    Public Sub SCHECK(ByRef N As Integer, ByRef Q1() As Double, ByRef Q2() As Double, ByRef FQ1 As Double, ByRef FQ2 As Double, ByRef ISIG As Integer)
        Dim K As Integer
        Dim EP As Double
        EP = 0.00001
        ISIG = 0
        For K = 1 To N
            If Q1(K) <> 0 AndAlso Math.Abs(1 - Q2(K) / Q1(K)) > EP Then
                ISIG = 1
            End If
        Next
        'If the value of the parameter has changed but the sum of squares hasn't change
        '   We've converged so you don't consider this a bad point
        If Math.Abs(FQ2) < 0.0000000000000001 Then
            'Good to go!
            ISIG = 0
        ElseIf Math.Abs(1 - FQ2 / FQ1) > EP Then
            ISIG = 1
        End If

    End Sub

    ''' <summary>
    ''' Sums over points 1..M only; element 0 is never read.
    ''' </summary>
    Public Sub SQUARESUM(ByRef M As Integer, ByRef P() As Double, ByRef x() As Double, ByRef y1() As Double, ByRef SQRSUM As Double)
        '   Parameters
        '    J p() Required Double. the values of the parameters at which sse is
        '      to be calculated.

        '    J x() Required Double. x () contains the x co-ordinates of the
        '      matchpoints.

        '    J y1() Required Double. y1 () contains the (known) values of the y
        '      co-ordinates at the matchpoints.

        '    J SQRSUM Required Double. SQRSUM is replaced in the subroutine by the
        '      sum of the squares of differences between the observed and
        '      predicted values.
        Dim DD As Double
        Dim K As Integer
        Dim BBB As Double

        SQRSUM = 0
        For K = 1 To M
            Call userfunc(K, x, P, BBB)
            DD = BBB - y1(K)
            SQRSUM = SQRSUM + DD ^ 2
        Next

    End Sub
End Module
