Module GPlotCode

    Public Const Pi = 3.14159265358979

    ''' <summary>
    ''' Off-screen image that PlotFuzzyLine paints into and hands to ImageForm.picComplexImage.
    ''' </summary>
    Public HiddenGraph As Bitmap
    Public HiddenFixed1 As Bitmap
    Public HiddenFixed2 As Bitmap
    Public HiddenCycles As Bitmap
    Public HiddenQuickZn As Bitmap
    Public HiddenQuickZZn As Bitmap
    Public HiddenQuickZd As Bitmap
    Public HiddenQuickZZd As Bitmap
    Public HiddenFixedPlot As Bitmap
    Public HiddenWidth As Integer
    Public HiddenHeight As Integer
    Public MouseX As Integer
    Public MouseY As Integer
    ''' <summary>
    ''' ThisPoint is a pixel index in 0..TotalPoints-1 that PlotFuzzyLine advances between calls, so
    ''' plotting resumes where the last tick stopped.
    ''' </summary>
    Public TotalPoints As Long
    Public ThisPoint As Long
    Public Imax As Long
    Public Jmax As Long
    ''' <summary>
    ''' Counts PlotFuzzyLine calls; SearchFixedPoints declares its own local J, so its row loops
    ''' leave this counter alone.
    ''' </summary>
    Public J As Integer

    ''' <summary>
    ''' 1237 is prime, so stepping ThisPoint by it modulo TotalPoints reaches every pixel once per
    ''' TotalPoints steps unless TotalPoints is a multiple of 1237.
    ''' </summary>
    Public Const DeltaPoints As Integer = 1237
    Public PlottingImage As Boolean
    Public MouseLocation As String
    Public GatMouse As String

    Public XDrag1 As Integer
    Public XDrag2 As Integer
    Public YDrag1 As Integer
    Public YDrag2 As Integer
    Public ZZnMaxmod As Double
    Public ZnMaxMod As Double
    Public ZnMinMod As Double
    Public ZZdMaxMod As Double
    Public ZdMaxMod As Double
    ''' <summary>
    ''' Ring buffers of 200 iterates; after a successful GetCycle1 or GetCycle2, elements 1..NCycle
    ''' count hold the cycle points in orbit order.
    ''' </summary>
    Public Cfr1(199) As Double
    Public Cfi1(199) As Double
    Public Cfr2(199) As Double
    Public Cfi2(199) As Double
    Public LnEpsDefault As Double
    ''' <summary>
    ''' Real and imaginary parts of the coefficients of R, read by RatEvaluate, Derivative and GetG.
    ''' </summary>
    Public A2r As Double
    Public A2i As Double
    Public A1r As Double
    Public A1i As Double
    Public B2r As Double
    Public B2i As Double
    Public B1r As Double
    Public B1i As Double
    Public FixedCycleScaleFree As Boolean
    Public FixedPoints As Boolean
    Public ProgressBar As Boolean
    Public NCycle1 As Integer
    Public NCycle2 As Integer
    Public A2Str As String
    Public A1Str As String
    Public B2Str As String
    Public B1Str As String
    Public CenterStr As String
    Public CCenterStr As String
    Public HeightStr As String
    Public HHeightStr As String
    Public AA2Str As String
    Public AA1Str As String
    Public BB2Str As String
    Public BB1Str As String
    Public FunctionFile As String

    ''' <summary>
    ''' Only the Rmax values are read here, as the smallest radius each quick-set preview disc
    ''' shows.
    ''' </summary>
    Public ZZnRmin, ZZnRmax, ZZnThetamin, ZZnThetamax As Double
    Public ZnRmin, ZnRmax, ZnThetamin, ZnThetamax As Double
    Public ZZdRmin, ZZdRmax, ZZdThetamin, ZZdThetamax As Double
    Public ZdRmin, ZdRmax, ZdThetamin, ZdThetamax As Double

    Public ZZnBiasLow As Boolean
    Public ZnBiasLow As Boolean
    Public ZZdBiasLow As Boolean
    Public ZdBiasLow As Boolean
    Public LnEps As Double

    ''' <summary>
    ''' SearchFixedPoints calls this first, so a search that finds no cycle still shows a black
    ''' plot; HiddenFixedPlot must already exist.
    ''' </summary>
    Sub InitializeFixedplot()
        Dim G As Graphics = Graphics.FromImage(HiddenFixedPlot)
        G.Clear(Color.Black)
        G.Dispose()
    End Sub

    ''' <summary>
    ''' Forms numerator Y and denominator X from z² and z, then returns Y/X as Y·conj(X)/|X|².
    ''' Because Y has no constant term, R(0) = 0. Example: A1 = 1, B1 = 1, others 0, z = 1 gives Y =
    ''' 1, X = 2, W = 0.5. A zero denominator yields infinite or NaN parts rather than an error.
    ''' </summary>
    Sub RatEvaluate(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        Dim Xr, Xi, Yr, Yi, Zmod2, ZR2, Zi2 As Double
        ZR2 = Zr * Zr - Zi * Zi
        Zi2 = 2 * Zr * Zi
        Yr = A2r * ZR2 - A2i * Zi2 + A1r * Zr - A1i * Zi
        Yi = A2r * Zi2 + A2i * ZR2 + A1r * Zi + A1i * Zr
        Xr = 1 + B2r * ZR2 - B2i * Zi2 + B1r * Zr - B1i * Zi
        Xi = B2r * Zi2 + B2i * ZR2 + B1r * Zi + B1i * Zr
        Zmod2 = Xr * Xr + Xi * Xi
        Wr = (Yr * Xr + Yi * Xi) / Zmod2
        Wi = (Xr * Yi - Yr * Xi) / Zmod2
    End Sub

    ''' <summary>
    ''' Quotient rule R' = (Y'·X - Y·X') / X²: N first holds Y'·X, then Y·X' is subtracted, and the
    ''' result is divided by the square of the denominator. At z = 0 it gives A1, since Y = 0 and X
    ''' = 1 there.
    ''' </summary>
    Sub Derivative(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        Dim Xr, Xi, Yr, Yi, Zmod2, ZR2, Zi2, Nr, Ni As Double

        ZR2 = Zr * Zr - Zi * Zi
        Zi2 = 2 * Zr * Zi
        Yr = 2 * (A2r * Zr - A2i * Zi) + A1r
        Yi = 2 * (A2r * Zi + A2i * Zr) + A1i
        Xr = B2r * ZR2 - B2i * Zi2 + B1r * Zr - B1i * Zi + 1
        Xi = B2r * Zi2 + B2i * ZR2 + B1r * Zi + B1i * Zr

        Nr = Yr * Xr - Yi * Xi
        Ni = Yr * Xi + Yi * Xr

        Yr = A2r * ZR2 - A2i * Zi2 + A1r * Zr - A1i * Zi
        Yi = A2r * Zi2 + A2i * ZR2 + A1r * Zi + A1i * Zr
        Xr = 2 * (B2r * Zr - B2i * Zi) + B1r
        Xi = 2 * (B2r * Zi + B2i * Zr) + B1i

        Nr = Nr - Yr * Xr + Yi * Xi
        Ni = Ni - Yr * Xi - Yi * Xr

        Yr = 1 + B2r * ZR2 - B2i * Zi2 + B1r * Zr - B1i * Zi
        Yi = B2r * Zi2 + B2i * ZR2 + B1r * Zi + B1i * Zr

        Xr = Yr * Yr - Yi * Yi
        Xi = 2 * Yr * Yi

        Zmod2 = Xr * Xr + Xi * Xi

        Wr = (Nr * Xr + Ni * Xi) / Zmod2
        Wi = (Xr * Ni - Nr * Xi) / Zmod2
    End Sub

    Sub GetG(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        Dim Lnmod1, Zmod, A1Mod, Lnmod, Phase, A1Phase, Delmod, Delphase, DelZr, DelZi As Double
        Dim n, Count As Integer

        A1Mod = Math.Sqrt(A1r * A1r + A1i * A1i)
        Lnmod1 = Math.Log(A1Mod)
        A1Phase = NewParse.Phase(A1r, A1i)

        Zmod = Math.Sqrt(Zr * Zr + Zi * Zi)
        Lnmod = Math.Log(Zmod)
        Phase = NewParse.Phase(Zr, Zi)
        ' Read from the form on every call; Val, as Plot uses, yields 0 for non-numeric text.
        LnEps = Val(GplotForm.txtLnEps.Text)
        ' Calculate n to keep Delmod in the range LnEps > Delmod > LnEps-lnmod1
        ' At z = 0 Lnmod is -Infinity: n stays 0, so G(0) = 0.
        If Zmod > 0 Then n = CInt(Int((Lnmod - LnEps) / Lnmod1) + 1)

        ' Example: |A1| = 2 (Lnmod1 ≈ 0.693), LnEps = -3, |z| = 1: (0 + 3) / 0.693 ≈ 4.33, so n =
        ' 5 and Delmod ≈ -3.466, inside (-3.693, -3).
        Delmod = Lnmod - n * Lnmod1
        ' Subtracting n times the phase of A1 from that of z, together with the log-modulus step,
        ' divides z by A1^n in polar form.
        Delphase = Phase - n * A1Phase
        '   Reduce the phase to < 2Pi 
        Do While Delphase > 2 * Pi
            Delphase = Delphase - 2 * Pi
        Loop

        Delmod = Math.Exp(Delmod)

        DelZr = Delmod * Math.Cos(Delphase)
        DelZi = Delmod * Math.Sin(Delphase)

        ' When n is 0 or less this loop does not run, and G(z) is z itself.
        Wr = Zr : Wi = Zi
        ' Applies R n times to z / A1^n; each result is fed back as the next input.
        For Count = 1 To n
            RatEvaluate(DelZr, DelZi, Wr, Wi)
            DelZr = Wr
            DelZi = Wi
        Next Count
    End Sub

    ''' <summary>
    ''' Tries to find a first cycle of R and, only if one is found, a second one, each using N
    ''' passes of 200 iterations. For each cycle found it paints equal colour bands into its picture
    ''' box, shows "point" or "cycle" with the length, and labels the multiplier. Both cycles are
    ''' then plotted on a shared scale.
    ''' </summary>
    Sub SearchFixedPoints(ByVal N As Integer)
        Dim FixedCycle1, FixedCycle2 As Boolean
        Dim Count As Integer
        Dim H As Double
        Dim I, J, Ystart, Yend As Integer
        Dim Xone, Xtwo As Double
        Dim G As Graphics
        Dim P As Pen
        Dim Deriv, Zrr, Zii As Double
        Dim A As Double
        Dim Colour As Color
        Dim CyclePointR, CyclePointI As Integer
        Dim Width As Integer

        InitializeFixedplot()
        ImageForm.picFixed1.Visible = False
        ImageForm.lblFixed1M.Visible = False
        ImageForm.lblFixed1ID1.Visible = False
        ImageForm.lblFixed1ID2.Visible = False
        ImageForm.lblFixed1NCycle.Visible = False
        ImageForm.lblFixed1NCycle.Text = ""
        ImageForm.picFixed2.Visible = False
        ImageForm.lblFixed2M.Visible = False
        ImageForm.lblFixed2ID1.Visible = False
        ImageForm.lblFixed2ID2.Visible = False
        ImageForm.lblFixed2NCycle.Visible = False
        ImageForm.lblFixed2NCycle.Text = ""
        ' Go through image to find cycles.
        Count = 1

        ' Look for a cycle
        Do
            ' GetCycle1 is tried at most 10 times, each from a new random start.
            FixedCycle1 = GetCycle1(N)
            Count = Count + 1
        Loop While FixedCycle1 = False And Count <= 10
        Xone = 0
        Xtwo = 0
        If FixedCycle1 = True Then
            G = Graphics.FromImage(HiddenFixed1)
            ImageForm.picFixed1.Visible = True
            ImageForm.lblFixed1M.Visible = True
            ImageForm.lblFixed1ID1.Visible = True
            ImageForm.lblFixed1ID2.Visible = True

            If NCycle1 = 1 Then
                ImageForm.lblFixed1ID2.Text = "point"
            Else
                ImageForm.lblFixed1ID2.Text = "cycle"
                ImageForm.lblFixed1NCycle.Visible = True
                ImageForm.lblFixed1NCycle.Text = NCycle1
            End If

            ' Band height for splitting the picture into one stripe per cycle point; e.g. height
            ' 90 and a 3-cycle give 30 rows each.
            H = ImageForm.picFixed1.Height / NCycle1
            ' Draw cycle

            For I = 1 To NCycle1
                ' Get max val od Xone for plotting
                A = Math.Sqrt(Cfr1(I) * Cfr1(I) + Cfi1(I) * Cfi1(I))
                If A > Xone Then Xone = A
                Colour = PlotFun.GetColor(Cfr1(I), Cfi1(I))
                P = New Pen(Colour, 1)
                Ystart = CInt((I - 1) * H)
                Yend = CInt(I * H)
                If I = NCycle1 Then Yend = ImageForm.picFixed1.Height - 1
                For J = Ystart To Yend
                    G.DrawLine(P, 0, J, ImageForm.picFixed1.Width, J)
                Next J
                P.Dispose()
            Next I
            G.Dispose()

            ' Find M1 for cycle
            Deriv = 1
            ' Multiplies |R'| over the cycle points, giving the modulus of the cycle's multiplier.
            For I = 1 To NCycle1
                Derivative(Cfr1(I), Cfi1(I), Zrr, Zii)
                Deriv = Deriv * Math.Sqrt(Zrr * Zrr + Zii * Zii)
            Next I
            ' For cycles longer than 1 the n-th root is shown: |R'| values 0.5 and 0.2 give 0.1,
            ' shown as about 0.316.
            If NCycle1 > 1 Then Deriv = Math.Exp(Math.Log(Deriv) / NCycle1)
            ' Str puts a leading space before non-negative numbers.
            ImageForm.lblFixed1M.Text = Str(Math.Round(Deriv, 3))

            ' The second search reuses N and rejects orbits that meet the first cycle's point
            ' Cfr1(1).
            FixedCycle2 = GetCycle2(N)
            If FixedCycle2 = True Then
                G = Graphics.FromImage(HiddenFixed2)
                ImageForm.picFixed2.Visible = True
                ImageForm.lblFixed2M.Visible = True
                ImageForm.lblFixed2ID1.Visible = True
                ImageForm.lblFixed2ID2.Visible = True

                If NCycle2 = 1 Then
                    ImageForm.lblFixed2ID2.Text = "point"
                Else
                    ImageForm.lblFixed2ID2.Text = "cycle"
                    ImageForm.lblFixed2NCycle.Visible = True
                    ImageForm.lblFixed2NCycle.Text = NCycle2
                End If

                H = ImageForm.picFixed2.Height / NCycle2
                ' Plot cycle
                For I = 1 To NCycle2
                    ' Get max val od Xtwo for plotting
                    A = Math.Sqrt(Cfr2(I) * Cfr2(I) + Cfi2(I) * Cfi2(I))
                    If A > Xtwo Then Xtwo = A
                    Colour = PlotFun.GetColor(Cfr2(I), Cfi2(I))
                    P = New Pen(Colour, 1)
                    Ystart = CInt((I - 1) * H)
                    ' Subtracting 1 before rounding keeps bands from sharing a row here, unlike
                    ' the first cycle's bands.
                    Yend = CInt(I * H - 1)
                    If I = NCycle2 Then Yend = ImageForm.picFixed2.Height - 1
                    For J = Ystart To Yend
                        G.DrawLine(P, 0, J, ImageForm.picFixed2.Width, J)

                    Next J
                    P.Dispose()
                Next I
                G.Dispose()

                ' Find M1 for cycle
                Deriv = 1
                For I = 1 To NCycle2
                    Derivative(Cfr2(I), Cfi2(I), Zrr, Zii)
                    Deriv = Deriv * Math.Sqrt(Zrr * Zrr + Zii * Zii)
                Next I
                If NCycle2 > 1 Then Deriv = Math.Exp(Math.Log(Deriv) / NCycle2)
                ImageForm.lblFixed2M.Text = Str(Math.Round(Deriv, 3))
            End If

            ' Plot cycle
            G = Graphics.FromImage(HiddenFixedPlot)
            ' A 20% margin beyond the largest cycle modulus, with both cycles forced onto the
            ' larger scale so they share one frame.
            Xone = 1.2 * Xone : Xtwo = 1.2 * Xtwo
            If Xone > Xtwo Then
                Xtwo = Xone
            Else
                Xone = Xtwo
            End If

            Width = FixedPointForm.PicFixedPlot.Width

            For I = 1 To NCycle1
                ' Maps [-Xone, Xone] to [0, Width] on both axes, with imaginary up; e.g. Xone = 1,
                ' Width = 200, point 0.5 + 0.25i lands at (150, 75).
                CyclePointR = CInt(((Cfr1(I) + Xone) / (2 * Xone)) * Width)
                CyclePointI = CInt(((Xone - Cfi1(I)) / (2 * Xone)) * Width)
                Colour = PlotFun.GetColor(Cfr1(I), Cfi1(I))
                P = New Pen(Colour, 2)
                ' Points of the first cycle are drawn as short horizontal dashes, those of the
                ' second as vertical ones, so the two can be told apart.
                G.DrawLine(P, CyclePointR - 2, CyclePointI, CyclePointR + 2, CyclePointI)
                P.Dispose()
            Next I
            If FixedCycle2 = True Then
                For I = 1 To NCycle2
                    CyclePointR = CInt(((Cfr2(I) + Xone) / (2 * Xone)) * Width)
                    CyclePointI = CInt(((Xone - Cfi2(I)) / (2 * Xone)) * Width)
                    Colour = PlotFun.GetColor(Cfr2(I), Cfi2(I))
                    P = New Pen(Colour, 2)
                    G.DrawLine(P, CyclePointR, CyclePointI - 2, CyclePointR, CyclePointI + 2)
                    P.Dispose()
                Next I
            End If
            G.Dispose()
        End If
        ' Set on every call, so the picture shows the cleared black image when no cycle was found.
        FixedPointForm.PicFixedPlot.Image = HiddenFixedPlot

    End Sub

    ''' <summary>
    ''' Iterates R N × 200 times from a random point near 0, then looks for the smallest p in 2..199
    ''' with the p-th stored iterate equal to the 1st, giving a cycle length p - 1 of at most 198.
    ''' Returns False when no repeat is found in the buffer.
    ''' </summary>
    Function GetCycle1(ByVal N As Integer) As Boolean
        Dim n1, n2 As Integer
        Dim CycleFound As Boolean

        'Get a random Admissable starting points
        Cfr1(0) = (2 * Rnd() - 1) * 0.01
        Cfi1(0) = (2 * Rnd() - 1) * 0.01

        ' Do N Rat Evaulations to get to find a reasonable guess at a cycle
        For n1 = 1 To N
            For n2 = 1 To 200
                ' At n2 = 200 the result wraps into slot 0, so the next pass continues the same
                ' orbit; after the last pass slots 1..199 hold that pass's iterates.
                RatEvaluate(Cfr1(n2 - 1), Cfi1(n2 - 1), Cfr1(n2 Mod 200), Cfi1(n2 Mod 200))
            Next n2
        Next n1
        CycleFound = False
        n2 = 2
        Do
            ' Example: a fixed point repeats at slot 2, giving NCycle1 = 1; a 3-cycle first
            ' repeats at slot 4.
            If Same(Cfr1(n2), Cfi1(n2), Cfr1(1), Cfi1(1)) = True Then
                CycleFound = True
                NCycle1 = n2 - 1
            Else
                n2 = n2 + 1
            End If

        Loop Until CycleFound Or n2 > 199
        Return CycleFound

    End Function

    ''' <summary>
    ''' Seeks a cycle other than the first one: up to N random starts are tried, and a start is
    ''' dropped as soon as any iterate matches Cfr1(1). A start that survives N passes of 200
    ''' iterates is searched for a repeat, as in GetCycle1. Needs GetCycle1 to have succeeded first.
    ''' </summary>
    Function GetCycle2(ByVal N As Integer) As Boolean
        Dim Ntemp, I, Itemp, Inext As Integer
        Dim Found, CycleFound As Boolean

        CycleFound = False

        Ntemp = 0
        Do

            'Get a random Admissable starting points
            Cfr2(0) = (2 * Rnd() - 1) * 0.01
            Cfi2(0) = (2 * Rnd() - 1) * 0.01

            ' Do N Rat Evaulations to get to find a reasonable guess at a cycle
            I = 0
            Found = False
            Do
                For Itemp = 1 To 200
                    Inext = Itemp Mod 200
                    RatEvaluate(Cfr2(Itemp - 1), Cfi2(Itemp - 1), Cfr2(Inext), Cfi2(Inext))
                    ' Every point of the first cycle visits Cfr1(1) within its period, so one
                    ' point is enough to test against, as long as the period fits in 200 steps.
                    If Same(Cfr2(Inext), Cfi2(Inext), Cfr1(1), Cfi1(1)) = True Then
                        Found = True
                        Exit For
                    End If

                Next Itemp
                I = I + 1
            Loop While Found = False And I < N
            ' A start counts as a candidate only when all N passes ran without meeting the first
            ' cycle.
            If I = N And Found = False Then
                CycleFound = True
            End If
            Ntemp = Ntemp + 1
        Loop Until CycleFound Or Ntemp >= N


        ' A candidate whose orbit has not yet repeated within slots 2..199 makes the function
        ' return False.
        If CycleFound = True Then
            CycleFound = False

            Itemp = 2
            Do
                If Same(Cfr2(Itemp), Cfi2(Itemp), Cfr2(1), Cfi2(1)) = True Then
                    CycleFound = True
                    NCycle2 = Itemp - 1
                Else
                    Itemp = Itemp + 1
                End If

            Loop Until CycleFound Or Itemp > 199
        End If

        Return CycleFound
    End Function

    ''' <summary>
    ''' Divides the first point by the second and tests whether the quotient is within a squared
    ''' distance of 1e-9 of 1, so the tolerance scales with the second point's size. A zero second
    ''' point gives NaN or infinite parts, and the test returns False.
    ''' </summary>
    Function Same(ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As Boolean
        ' Assumes X2^2+Y2^2=>0
        Dim Xtop, Ytop, Xbottom, Xc, Yc As Double

        Xbottom = X2 * X2 + Y2 * Y2
        Xtop = X1 * X2 + Y1 * Y2
        Ytop = Y1 * X2 - X1 * Y2
        Xc = Xtop / Xbottom
        Yc = Ytop / Xbottom

        ' Example: 2.00005 against 2 gives a quotient of 1.000025; (0.000025)² = 6.25e-10 is below
        ' 1e-9, so the points are the same.
        If (Xc - 1) ^ 2 + Yc ^ 2 < 0.000000001 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Draws Imax pixels per call at pixel centres mapped through GetG and PlotFun.GetColor. Pixels
    ''' follow the DeltaPoints stride instead of row order, so the whole image fills in gradually.
    ''' </summary>
    Sub PlotFuzzyLine()
        Dim G As Graphics
        Dim I, Jrow As Integer
        Dim Xstart, Ystart As Double
        Dim ColorPen As Color
        Dim P As Pen
        Dim Wr, Wi As Double
        Dim Count As Long

        G = Graphics.FromImage(HiddenGraph)
        ' The heartbeat timer is off while the batch runs and is switched back on at the end, so
        ' ticks do not pile up during a slow batch.
        GplotForm.tmrHeartBeat.Enabled = False
        ImageForm.picComplexImage.Image = HiddenGraph


        For Count = 1 To Imax
            ' Indices are column-major: with Jmax = 300, ThisPoint = 1000 gives column 3, row 100,
            ' and the next index is 2237.
            Jrow = ThisPoint Mod Jmax
            I = ThisPoint \ Jmax
            ThisPoint = (ThisPoint + DeltaPoints) Mod TotalPoints

            ' Adding 0.5 samples the centre of each pixel; rows count down from Yhigh, so the
            ' imaginary part decreases downwards.
            Xstart = PlotFun.Xlow + (I + 0.5) * PlotFun.Dx
            Ystart = PlotFun.Yhigh - (Jrow + 0.5) * PlotFun.Dy

            GetG(Xstart, Ystart, Wr, Wi)
            ColorPen = PlotFun.GetColor(Wr, Wi)
            P = New Pen(ColorPen, 1)
            G.DrawLine(P, I, Jrow, I + 1, Jrow)
            P.Dispose()
        Next Count
        ' Once the call counter passes Jmax, plotting is marked finished and the form title is
        ' reset.
        J = J + 1
        If J > Jmax Then
            PlottingImage = False
            GplotForm.Text = "GPlot"
        End If

        G.Dispose()
        ImageForm.Invalidate()
        GplotForm.tmrHeartBeat.Enabled = True     ' Reactivate Timer
    End Sub

    ''' <summary>
    ''' Parses txtZn, evaluates it at 0, and draws a disc of radius at least ZnRmax, widened if
    ''' needed so that value fits. Points with |z| &lt; 1 are black, the disc is white and the
    ''' corners take the control colour. A red dash marks the value.
    ''' </summary>
    Sub DrawQuickSetZn()
        Dim Wr, Wi, Dx, Rmax, Zmod As Double
        Dim PicBoxwidth, PicBoxheight, Xstart, Ystart, X, Y As Integer
        Dim G As Graphics
        Dim P As Pen

        NewParse.Parse(GplotForm.txtZn.Text)
        NewParse.Evaluate(0, 0, Wr, Wi)
        Rmax = ZnRmax

        Zmod = Math.Sqrt(Wr * Wr + Wi * Wi)
        If Rmax < Zmod Then Rmax = Zmod


        PicBoxwidth = GplotForm.picQuickSetZn.Width - 1
        ' Complex units per pixel: the picture width spans a diameter of 2·Rmax.
        Dx = 2 * Rmax / PicBoxwidth
        PicBoxheight = PicBoxwidth
        Xstart = CInt(PicBoxwidth / 2)
        Ystart = Xstart

        G = Graphics.FromImage(HiddenQuickZn)

        For Y = 0 To PicBoxheight
            For X = 0 To PicBoxwidth - 1
                ' Squared modulus of the pixel's complex coordinate; e.g. width 101 and Rmax 2
                ' give Xstart 50, and pixel (75, 50) has modulus 1, just outside the black area.
                Zmod = ((X / Xstart - 1.0#) ^ 2 + (Y / Ystart - 1.0#) ^ 2) * Rmax * Rmax
                If Zmod < 1 Then 'If Z is in Mandlebrot
                    P = New Pen(Color.Black, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                ElseIf (X - Xstart) ^ 2 + (Y - Ystart) ^ 2 > Xstart * Xstart Then

                    ' Pixels beyond the inscribed circle take the control colour, so only the disc
                    ' is visible.
                    P = New Pen(SystemColors.Control, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                Else
                    P = New Pen(Color.White, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                End If
                P.Dispose()

            Next X

        Next Y

        ' Inverse of the pixel mapping, with the imaginary axis pointing up; e.g. value 1 + 0i
        ' with Dx 0.04 and Xstart 50 lands at X = 75.
        X = CInt(Wr / Dx + Xstart)
        Y = CInt(Ystart - Wi / Dx)
        P = New Pen(Color.Red, 2)

        G.DrawLine(P, X - 1, Y, X + 1, Y)
        P.Dispose()
        GplotForm.picQuickSetZn.Image = HiddenQuickZn
        G.Dispose()
        GplotForm.picQuickSetZn.Visible = True
    End Sub

    ''' <summary>
    ''' Same disc preview for txtZZn and ZZnRmax, but without the black |z| &lt; 1 area.
    ''' </summary>
    Sub DrawQuickSetZZn()
        Dim Wr, Wi, Dx, Rmax, Zmod As Double
        Dim PicBoxwidth, PicBoxheight, Xstart, Ystart, X, Y As Integer
        Dim G As Graphics
        Dim P As Pen

        NewParse.Parse(GplotForm.txtZZn.Text)
        NewParse.Evaluate(0, 0, Wr, Wi)
        Rmax = ZZnRmax

        Zmod = Math.Sqrt(Wr * Wr + Wi * Wi)
        If Rmax < Zmod Then Rmax = Zmod


        PicBoxwidth = GplotForm.picQuickSetZZn.Width - 1
        Dx = 2 * Rmax / PicBoxwidth
        PicBoxheight = PicBoxwidth
        Xstart = CInt(PicBoxwidth / 2)
        Ystart = Xstart

        G = Graphics.FromImage(HiddenQuickZZn)

        For Y = 0 To PicBoxheight
            For X = 0 To PicBoxwidth - 1
                If (X - Xstart) ^ 2 + (Y - Ystart) ^ 2 > Xstart * Xstart Then

                    P = New Pen(SystemColors.Control, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                Else
                    P = New Pen(Color.White, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                End If
                P.Dispose()

            Next X

        Next Y

        ' The radius was widened to at least |W|, so the mark always lies within the disc's width.
        X = CInt(Wr / Dx + Xstart)
        Y = CInt(Ystart - Wi / Dx)
        P = New Pen(Color.Red, 2)

        G.DrawLine(P, X - 1, Y, X + 1, Y)
        P.Dispose()
        GplotForm.picQuickSetZZn.Image = HiddenQuickZZn
        G.Dispose()
        GplotForm.picQuickSetZZn.Visible = True
    End Sub


    ''' <summary>
    ''' Disc preview for txtZd, sized from ZdRmax or the value's modulus, whichever is larger.
    ''' </summary>
    Sub DrawQuickSetZd()
        Dim Wr, Wi, Dx, Rmax, Zmod As Double
        Dim PicBoxwidth, PicBoxheight, Xstart, Ystart, X, Y As Integer
        Dim G As Graphics
        Dim P As Pen

        NewParse.Parse(GplotForm.txtZd.Text)
        NewParse.Evaluate(0, 0, Wr, Wi)
        Rmax = ZdRmax

        Zmod = Math.Sqrt(Wr * Wr + Wi * Wi)
        If Rmax < Zmod Then Rmax = Zmod


        PicBoxwidth = GplotForm.picQuickSetZd.Width - 1
        Dx = 2 * Rmax / PicBoxwidth
        PicBoxheight = PicBoxwidth
        Xstart = CInt(PicBoxwidth / 2)
        Ystart = Xstart

        G = Graphics.FromImage(HiddenQuickZd)

        For Y = 0 To PicBoxheight
            For X = 0 To PicBoxwidth - 1
                If (X - Xstart) ^ 2 + (Y - Ystart) ^ 2 > Xstart * Xstart Then

                    P = New Pen(SystemColors.Control, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                Else
                    P = New Pen(Color.White, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                End If
                P.Dispose()

            Next X

        Next Y

        X = CInt(Wr / Dx + Xstart)
        Y = CInt(Ystart - Wi / Dx)
        P = New Pen(Color.Red, 2)

        G.DrawLine(P, X - 1, Y, X + 1, Y)
        P.Dispose()
        GplotForm.picQuickSetZd.Image = HiddenQuickZd
        G.Dispose()
        GplotForm.picQuickSetZd.Visible = True
    End Sub

    ''' <summary>
    ''' Disc preview for txtZZd, sized from ZZdRmax or the value's modulus, whichever is larger.
    ''' </summary>
    Sub DrawQuickSetZZd()
        Dim Wr, Wi, Dx, Rmax, Zmod As Double
        Dim PicBoxwidth, PicBoxheight, Xstart, Ystart, X, Y As Integer
        Dim G As Graphics
        Dim P As Pen

        NewParse.Parse(GplotForm.txtZZd.Text)
        NewParse.Evaluate(0, 0, Wr, Wi)

        Rmax = ZZdRmax
        Zmod = Math.Sqrt(Wr * Wr + Wi * Wi)
        If Rmax < Zmod Then Rmax = Zmod


        PicBoxwidth = GplotForm.picQuickSetZZd.Width - 1
        Dx = 2 * Rmax / PicBoxwidth
        PicBoxheight = PicBoxwidth
        Xstart = CInt(PicBoxwidth / 2)
        Ystart = Xstart

        G = Graphics.FromImage(HiddenQuickZZd)

        For Y = 0 To PicBoxheight
            For X = 0 To PicBoxwidth - 1
                If (X - Xstart) ^ 2 + (Y - Ystart) ^ 2 > Xstart * Xstart Then

                    P = New Pen(SystemColors.Control, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                Else
                    P = New Pen(Color.White, 1)
                    G.DrawLine(P, X, Y, X + 1, Y)
                End If
                P.Dispose()

            Next X

        Next Y

        X = CInt(Wr / Dx + Xstart)
        Y = CInt(Ystart - Wi / Dx)
        P = New Pen(Color.Red, 2)

        G.DrawLine(P, X - 1, Y, X + 1, Y)
        P.Dispose()
        GplotForm.picQuickSetZZd.Image = HiddenQuickZZd
        G.Dispose()
        GplotForm.picQuickSetZZd.Visible = True
    End Sub


End Module
