''' <summary>The rational function, its derivative, G, the cycle search and the colours.</summary>
Public Class MathTests

    Private Sub SetF(a2 As Complex, a1 As Complex, b2 As Complex, b1 As Complex)
        A2r = a2.Real : A2i = a2.Imaginary : A1r = a1.Real : A1i = a1.Imaginary
        B2r = b2.Real : B2i = b2.Imaginary : B1r = b1.Real : B1i = b1.Imaginary
    End Sub

    <Fact>
    Public Sub RatEvaluateAndDerivativeFollowTheFormula()
        Dim a2 As New Complex(2, -2), a1 As New Complex(-1.2, 0.9), b2 As New Complex(3, -4), b1 As New Complex(5, 0.5)
        SetF(a2, a1, b2, b1)
        Dim z As New Complex(0.3, -0.7)
        Dim N = a2 * z * z + a1 * z, D = 1 + b2 * z * z + b1 * z
        Dim Wr, Wi As Double
        RatEvaluate(z.Real, z.Imaginary, Wr, Wi)
        Assert.True(Complex.Abs(New Complex(Wr, Wi) - N / D) < 0.000000000001)
        Derivative(z.Real, z.Imaginary, Wr, Wi)
        Assert.True(Complex.Abs(New Complex(Wr, Wi) - ((2 * a2 * z + a1) * D - N * (2 * b2 * z + b1)) / (D * D)) < 0.000000000001)
    End Sub

    <Fact>
    Public Sub SameComparesRelatively()
        Assert.True(Same(1000.001, 0, 1000, 0))
        Assert.False(Same(1.001, 0, 1, 0))
        Assert.False(Same(0, 1, 0, -1))
        Assert.False(Same(0, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub GMeetsItsFunctionalEquationAndIsZBelowEpsilon()
        Start()
        SetF(0, 2, 1, 0)
        Dim Gr, Gi, G2r, G2i, Fr, Fi As Double
        GetG(0.3, 0.4, Gr, Gi)
        GetG(0.6, 0.8, G2r, G2i)
        RatEvaluate(Gr, Gi, Fr, Fi)
        Assert.True(Complex.Abs(New Complex(Fr - G2r, Fi - G2i)) < 0.000001)
        Gr = 99 : Gi = 99
        GetG(0.000001, 0.000002, Gr, Gi)
        Assert.Equal({0.000001, 0.000002}, {Gr, Gi})
    End Sub

    <Fact>
    Public Sub TheSearchFindsACycleAndLabelsItsPeriodAndMultiplier()
        ' f(z) = -3z/(1+z^2) swaps sqrt 2 and -sqrt 2, with f' = -1/3 at both: the root shown is 1/3.
        Start()
        PlotF("0", "-3", "1", "0")
        Assert.Equal(2, NCycle1)
        Assert.Equal(2, Cfr1(1) * Cfr1(1), 9)
        Assert.Equal(-Cfr1(1), Cfr1(2), 9)
        Assert.Equal({"cycle", "2", " .333"}, {Picture.lblFixed1ID2.Text, Picture.lblFixed1NCycle.Text, Picture.lblFixed1M.Text})
    End Sub

    <Fact>
    Public Sub AnOrbitThatReachesTheFirstCycleOnTheLastPassIsNoSecondCycle()
        ' f(z) = 1.00002z moves a point by less than Same's tolerance. With the first cycle put at
        ' the third iterate of the search's start, its one pass reaches it at the second.
        SetF(0, 1.00002, 0, 0)
        Rnd(-1) : Randomize(5)
        Cfr1(1) = (2 * Rnd() - 1) * 0.01 * 1.00002 ^ 3 : Cfi1(1) = (2 * Rnd() - 1) * 0.01 * 1.00002 ^ 3
        Rnd(-1) : Randomize(5)
        Assert.False(GetCycle2(1))
    End Sub

    <Fact>
    Public Sub GetColorBandsTheModulusAndHuesTheArgument()
        ' |z| = e^1.5 on the positive axis starts band 2 with hue 0; -1 is band 0 with hue 0.5.
        Assert.Equal(Color.FromArgb(153, 107, 107).ToArgb(), PlotFun.GetColor(Math.Exp(1.5), 0).ToArgb())
        Assert.Equal(Color.FromArgb(3, 252, 252).ToArgb(), PlotFun.GetColor(-1, 0).ToArgb())
        ' The bands repeat with each unit of ln |z| above 1; below 1, |z| itself stands for ln |z|.
        Assert.Equal(PlotFun.GetColor(0.9, 1.2).ToArgb(), PlotFun.GetColor(0.9 * Math.E, 1.2 * Math.E).ToArgb())
        Assert.Equal(PlotFun.GetColor(0.3, 0.4).ToArgb(), PlotFun.GetColor(0.6 * Math.Exp(0.5), 0.8 * Math.Exp(0.5)).ToArgb())
        Assert.NotEqual(PlotFun.GetColor(0, 2).ToArgb(), PlotFun.GetColor(0, -2).ToArgb())
    End Sub
End Class
