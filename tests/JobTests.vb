''' <summary>One test for each job of shared/JOBS.md, in its order.</summary>
Public Class JobTests

    ''' <summary>The colour of the pad's image where DrawQuickSet marks the real value v on the scale rmax.</summary>
    Private Function PadMark(pad As PictureBox, v As Double, rmax As Double) As Integer
        ' c is the pad's centre pixel, both across and down, since the pad is square; a width of
        ' 101 gives c = 50.
        Dim c = CInt((pad.Width - 1) / 2)
        ' The real value is mapped linearly along the centre row, so v = rmax lands on column
        ' Width - 1 and v = -rmax on column 0. With width 101, rmax 20 and v 5, the column is 5 *
        ' 100 / 40 + 50 = 62.5, which CInt rounds to 62.
        Return CType(pad.Image, Bitmap).GetPixel(CInt(v * (pad.Width - 1) / (2 * rmax) + c), c).ToArgb()
    End Function

    <Fact>
    Public Sub StartDrawsThePadsAndTheHiddenImage()
        ' Start discards the three default form instances, so each test works on freshly created
        ' windows.
        Dim f = Start()
        Assert.True(f.Visible)
        ' The hidden bitmap has the same size as the image window's picture box, so one pixel of
        ' it is one pixel on screen.
        Assert.Equal(Picture.picComplexImage.Size, HiddenGraph.Size)
        ' Before any plot, the hidden image is black.
        Assert.Equal(Color.Black.ToArgb(), HiddenGraph.GetPixel(5, 5).ToArgb())
        ' Assert.Same requires the pad to show the hidden bitmap object itself, so drawing on that
        ' bitmap changes the pad.
        Assert.Same(HiddenQuickZd, f.picQuickSetZd.Image)
        Dim c = CInt((f.picQuickSetZn.Width - 1) / 2)
        ' A1 pad: the unit disc is black, the rest of the pad's disc white.
        Assert.Equal(Color.Black.ToArgb(), HiddenQuickZn.GetPixel(c, c).ToArgb())
        ' Row 3 of the centre column lies inside the pad's disc but outside the unit disc.
        Assert.Equal(Color.White.ToArgb(), HiddenQuickZn.GetPixel(c, 3).ToArgb())
        ' B1 = 5 on its pad's 20 scale.
        Assert.Equal(Color.Red.ToArgb(), PadMark(f.picQuickSetZd, 5, 20))
    End Sub

    <Fact>
    Public Sub PlotParsesSearchesAndDrawsG()
        Dim f = Start()
        ' Center and Height keep their defaults of 0 and 4. The function is f(z) = 2z/(1 + z^2).
        PlotF("0", "2", "1", "0")
        ' The coefficients are read back in the order A2, A1, B2, B1, each as its real part and
        ' then its imaginary part.
        Assert.Equal({0.0, 0.0, 2.0, 0.0, 1.0, 0.0, 0.0, 0.0}, {A2r, A2i, A1r, A1i, B2r, B2i, B1r, B1i})
        ' While lines remain to be drawn, the title carries " - drawing".
        Assert.Equal("GPlot - drawing", f.Text)
        Assert.True(Picture.Visible)
        Assert.True(Picture.picFixed1.Visible And Picture.picFixed2.Visible)
        ' The attracting cycle found here has period 1, so it is labelled a point.
        Assert.Equal("point", Picture.lblFixed1ID2.Text)
        ' f'(z) = (2 - 2z^2)/(1 + z^2)^2 is 0 at both +1 and -1, so the multiplier shows " 0",
        ' with the leading space taking the place of a sign.
        Assert.Equal(" 0", Picture.lblFixed1M.Text)
        ' The first strip is filled with the colour of its cycle's first point.
        Assert.Equal(PlotFun.GetColor(Cfr1(1), Cfi1(1)).ToArgb(), HiddenFixed1.GetPixel(10, 200).ToArgb())
        Draw()
        Assert.Equal("GPlot", f.Text)
        ' The 1 px line drawn from I to I + 1 may leave a pixel with its left neighbour's colour.
        For i = 1 To HiddenWidth - 2 Step 7
            For j = 0 To HiddenHeight - 1 Step 5
                Assert.Contains(HiddenGraph.GetPixel(i, j).ToArgb(), {Expected(i, j), Expected(i - 1, j)})
            Next
        Next
    End Sub

    <Fact>
    Public Sub APlotBelowEpsilonShowsGEqualToZ()
        Start()
        ' With height 0.00001, every pixel lies within epsilon of the centre 0, so G(z) is z
        ' itself and each pixel shows GetColor(z).
        PlotF("0", "2", "1", "0", "0", "0.00001")
        Draw()
        For i = 1 To HiddenWidth - 2 Step 7
            For j = 0 To HiddenHeight - 1 Step 5
                ' Pixel centres sit half a step in from Xlow, and rows count downward from Yhigh.
                Dim z = PlotFun.GetColor(Xlow + (i + 0.5) * Dx, Yhigh - (j + 0.5) * Dy).ToArgb()
                Dim left = PlotFun.GetColor(Xlow + (i - 0.5) * Dx, Yhigh - (j + 0.5) * Dy).ToArgb()
                Assert.Contains(HiddenGraph.GetPixel(i, j).ToArgb(), {z, left})
            Next
        Next
    End Sub

    <Fact>
    Public Sub APlotPastADoublesRangeDrawsToTheEndInBlackThere()
        Dim f = Start()
        ' f(z) = z^2 + 1.2z on a frame 10 high. Far from 0, iterating past a double's range must
        ' still let the drawing finish.
        PlotF("1", "1.2", "0", "0", "0", "10")
        Draw()
        Assert.Equal("GPlot", f.Text)
        Dim j = HiddenHeight \ 2, i = HiddenWidth \ 2
        ' The second-to-last column of the middle row is one of the points past that range, and it
        ' is drawn black.
        Assert.Equal(Color.Black.ToArgb(), HiddenGraph.GetPixel(HiddenWidth - 2, j).ToArgb())
        ' Near the centre, the pixel still carries G's colour.
        Assert.Contains(HiddenGraph.GetPixel(i, j).ToArgb(), {Expected(i, j), Expected(i - 1, j)})
    End Sub

    <Fact>
    Public Sub APlotThroughZeroDrawsToTheEnd()
        Dim f = Start()
        ' A 131 x 131 image has a middle pixel, (65, 65), whose centre is exactly the plot's
        ' centre 0.
        f.txtImageWidth.Text = "131"
        f.txtImageHeight.Text = "131"
        ' The custom size button resizes and plots again, using the fields as Start left them.
        f.btnCustom.PerformClick()
        Draw()
        Assert.Equal("GPlot", f.Text)
        ' N has no constant term, so f(0) = 0 and the pixel at z = 0 takes GetColor(0, 0), unless
        ' it keeps its left neighbour's colour.
        Assert.Contains(HiddenGraph.GetPixel(65, 65).ToArgb(), {PlotFun.GetColor(0, 0).ToArgb(), Expected(64, 65)})
    End Sub

    <Fact>
    Public Sub RandomizeDrawsWithinTheLimitsAndPlots()
        Dim f = Start()
        f.btnPostcard.PerformClick()
        f.chkTinyOnRandom.Checked = True
        f.mnuRandomize.PerformClick()
        Assert.Equal(New Size(130, 130), HiddenGraph.Size)
        ' Polar coordinates are on by default, so the coefficient is written as r*exp(...).
        Assert.Contains("*exp(", f.txtZn.Text)
        Dim a1 = Value(f.txtZn.Text)
        ' A1 is drawn with modulus between 1 and 2. The slack allows for the digits printed in the
        ' field.
        Assert.InRange(a1.Magnitude, 1.00099, 2.00001)
        Assert.InRange(Value(f.txtZZn.Text).Magnitude, 0, 20.001)
        ' The coefficient exactly equals the value parsed from the shown text, so the plotted
        ' function is the one that is displayed.
        Assert.Equal(a1, New Complex(A1r, A1i))
        f.chkPolar.Checked = False
        f.mnuRandomize.PerformClick()
        Assert.DoesNotContain("exp", f.txtZZd.Text)
        ' With polar coordinates off, the text is rectangular and ends in its imaginary unit.
        Assert.EndsWith("I", f.txtZZd.Text)
        Assert.InRange(Value(f.txtZZd.Text).Magnitude, 0, 20.001)
        Assert.Equal(Value(f.txtZZd.Text), New Complex(B2r, B2i))
    End Sub

    <Fact>
    Public Sub LastFPlotsThePreviousFunctionAgain()
        Dim f = Start()
        PlotF("0", "2", "1", "0", "1", "3")
        PlotF("1", "1.5", "0", "0")
        ' Last F restores all six fields of the plot before the last one and plots them again.
        f.mnuLastF.PerformClick()
        Assert.Equal({"0", "2", "1", "0", "1", "3"}, {f.txtZZn.Text, f.txtZn.Text, f.txtZZd.Text, f.txtZd.Text, f.txtCenter.Text, f.txtHeight.Text})
        Assert.Equal({0.0, 2.0, 1.0, 3.0}, {A2r, A1r, CZr, PicHeight})
        ' The plot has started, and its lines are left for the heartbeat to draw.
        Assert.True(PlottingImage)
        ' Restoring the previous function clears the file name.
        Assert.Equal("", FunctionFile)
    End Sub

    <Fact>
    Public Sub OpenReadsTheFieldsOfAGplotFileOnly()
        Dim f = Start()
        Dim file = IO.Path.Combine(NewFolder(), "f.gpf")
        ' A GPlot file starts with the header line GPlot, followed by one key=value line per
        ' field.
        IO.File.WriteAllLines(file, {"GPlot", "N2=1+I", "N1=3", "D2=0", "D1=2", "Center=0.5", "Height=2"})
        Choose(f.ofdLoadFunction, file, Sub() f.tsmOpen.PerformClick())
        Assert.Equal({"1+I", "3", "0", "2", "0.5", "2"}, {f.txtZZn.Text, f.txtZn.Text, f.txtZZd.Text, f.txtZd.Text, f.txtCenter.Text, f.txtHeight.Text})
        Assert.Equal(file, FunctionFile)
        ' Loading B1 = 2 also redraws the B1 pad.
        Assert.Equal(Color.Red.ToArgb(), PadMark(f.picQuickSetZd, 2, 20))
        IO.File.WriteAllLines(file, {"Other", "N1=5"})
        Choose(f.ofdLoadFunction, file, Sub() f.tsmOpen.PerformClick())
        ' A file with any other header changes no field: A1 keeps the 3 read before.
        Assert.Equal("3", f.txtZn.Text)
    End Sub

    <Fact>
    Public Sub SaveWritesTheLastPlottedFunctionAndTheImage()
        Dim f = Start()
        PlotF("0", "2", "1", "0", "I", "3")
        Draw()
        ' A field changed after plotting is not what gets saved: the file holds N1=2, the value
        ' that was plotted.
        f.txtZn.Text = "9"
        Dim dir = NewFolder()
        ' The function is saved beside the image, under the same name with .gpf.
        Choose(f.sfdSaveImageAndFunction, IO.Path.Combine(dir, "pic.bmp"), Sub() f.tsmSave.PerformClick())
        Assert.Equal({"GPlot", "N2=0", "N1=2", "D2=1", "D1=0", "Center=1.0*exp(1.5708I)", "Height= 3"}, IO.File.ReadAllLines(IO.Path.Combine(dir, "pic.gpf")))
        Using b As New Bitmap(IO.Path.Combine(dir, "pic.bmp"))
            ' The image is saved as a real BMP file.
            Assert.Equal(Imaging.ImageFormat.Bmp, b.RawFormat)
            Assert.Equal(HiddenGraph.GetPixel(60, 60), b.GetPixel(60, 60))
        End Using
    End Sub

    <Fact>
    Public Sub ImageSizesResizeTheImageAndPlot()
        Dim f = Start()
        f.btnPostcard.PerformClick()
        Assert.Equal(New Size(650, 500), HiddenGraph.Size)
        Assert.Equal(New Size(650, 500), Picture.picComplexImage.Size)
        ' Imax follows the image width.
        Assert.Equal(650, Imax)
        f.btnTiny.PerformClick()
        Assert.Equal(New Size(130, 130), HiddenGraph.Size)
        Assert.Equal(New Size(130, 130), Picture.picComplexImage.Size)
        f.txtImageWidth.Text = "1600"
        f.txtImageHeight.Text = "550"
        f.btnCustom.PerformClick()
        Assert.Equal(New Size(1600, 550), HiddenGraph.Size)
        ' The 1600 x 550 image is shown at half size in its window.
        Assert.Equal(New Size(800, 275), Picture.picComplexImage.Size)
        Assert.Equal(550, Jmax)
        f.txtImageWidth.Text = "5000"
        f.txtImageHeight.Text = "0"
        f.btnCustom.PerformClick()
        ' A width of 5000 is cut down to 4000 and a height of 0 is raised to 1. The boxes are
        ' rewritten with the values actually used.
        Assert.Equal(New Size(4000, 1), HiddenGraph.Size)
        Assert.Equal({"4000", "1"}, {f.txtImageWidth.Text, f.txtImageHeight.Text})
        f.txtImageWidth.Text = ""
        f.txtImageHeight.Text = "x"
        f.btnCustom.PerformClick()
        ' An empty box and a mistyped one both read as 0, which then becomes 1.
        Assert.Equal(New Size(1, 1), HiddenGraph.Size)
    End Sub

    <Fact>
    Public Sub PadsSetTheirCoefficientFromTheClickAndFieldsRedrawThem()
        Dim f = Start()
        Dim w = f.picQuickSetZZn.Width
        Dim c As Integer = w / 2
        ' The click is 10 pixels right of the centre and 5 pixels above it; screen y grows
        ' downward.
        ClickAt(f.picQuickSetZZn, c + 10, c - 5)
        Dim a2 = Value(f.txtZZn.Text)
        Assert.Contains("*exp(", f.txtZZn.Text)
        ' The pad spans 20 across half its width, so 10 pixels give 10 * 40 / w. A width of 200
        ' gives 2.
        Assert.Equal(10 * 40 / w, a2.Real, 2)
        Assert.Equal(5 * 40 / w, a2.Imaginary, 2)
        Assert.Equal(a2, New Complex(A2r, A2i))
        ' The A1 pad ignores points of modulus 1 or less, and a field left with such an A1 gets 1.1.
        ClickAt(f.picQuickSetZn, f.picQuickSetZn.Width \ 2, f.picQuickSetZn.Width \ 2)
        ' A click at the centre has modulus 0, so the A1 field keeps the value it had from Start.
        Assert.Equal("1.42*exp(2.13 i)", f.txtZn.Text)
        f.txtZn.Text = "0.5I"
        ' Leave raises LostFocus, which is where the program reads and checks the field.
        Leave(f.txtZn)
        ' 0.5I has modulus 0.5, which is not above 1, so the field is replaced with 1.1.
        Assert.Equal("1.1", f.txtZn.Text)
        f.txtZd.Text = "-5"
        Leave(f.txtZd)
        Assert.Equal(Color.Red.ToArgb(), PadMark(f.picQuickSetZd, -5, 20))
    End Sub

    <Fact>
    Public Sub TheB2PadIsDrawnOnItsOwnScale()
        Dim f = Start()
        f.txtZZdMaxMod.Text = "5"
        Leave(f.txtZZdMaxMod)
        Dim pad = f.picQuickSetZZd
        ' The click is 20 pixels right of the centre of the B2 pad, read on the new scale of 5.
        ClickAt(pad, pad.Width \ 2 + 20, pad.Width \ 2)
        Dim b2 = Value(f.txtZZd.Text)
        ' The mark is placed on the scale of 5, not 20, so PadMark finds it with rmax 5.
        Assert.Equal(Color.Red.ToArgb(), PadMark(pad, b2.Real, 5))
    End Sub

    <Fact>
    Public Sub OptionsHighlightStoreApplyAndReset()
        Dim f = Start()
        f.mnuOptions.PerformClick()
        Assert.True(f.grpOptions.Visible And f.txtZZnMaxMod.Enabled)
        ' Focus in a limit box highlights the coefficient field that limit belongs to.
        Raise(f.txtZZnMaxMod, "GotFocus", EventArgs.Empty)
        Assert.Equal(SystemColors.ActiveCaption, f.txtZZn.BackColor)
        f.txtZZnMaxMod.Text = "7"
        Leave(f.txtZZnMaxMod)
        Assert.Equal(SystemColors.Window, f.txtZZn.BackColor)
        ' Leaving the limit box stores its value as A2's pad scale and clears the highlight.
        Assert.Equal(7.0, ZZnRmax)
        f.txtLnEps.Text = "-20"
        Leave(f.txtLnEps)
        Assert.Equal(-20.0, LnEps)
        ' A box left empty or mistyped reads as 0, as Plot reads Ln(Epsilon), and a plot still draws.
        f.txtLnEps.Text = "x"
        Leave(f.txtLnEps)
        f.txtZdMaxMod.Text = ""
        Leave(f.txtZdMaxMod)
        Assert.Equal({0.0, 0.0}, {LnEps, ZdRmax})
        PlotF("0", "2", "1", "0")
        Draw()
        Assert.Equal("GPlot", f.Text)
        f.chkPolar.Checked = False
        Assert.False(PolarCoordinates)
        f.btnReset.PerformClick()
        ' Reset restores the defaults: a scale of 20 and ln epsilon of -12.
        Assert.Equal({20.0, -12.0}, {ZZnRmax, LnEps})
        Assert.Equal(" 20", f.txtZZnMaxMod.Text)
        Assert.True(PolarCoordinates)
        f.btnApply.PerformClick()
        ' Apply hides the options and disables their boxes again.
        Assert.False(f.grpOptions.Visible Or f.txtZZnMaxMod.Enabled)
    End Sub

    <Fact>
    Public Sub ShowFixedCyclesMarksBothCyclesOrNothing()
        Dim f = Start()
        PlotF("0", "2", "1", "0")
        f.btnShowFixedPlot.PerformClick()
        Assert.True(Cycles.Visible)
        Assert.Same(HiddenFixedPlot, Cycles.PicFixedPlot.Image)
        ' f(z) = 2z/(1+z^2) attracts to +1 and -1; the frame spans 1.2 times the larger modulus.
        Assert.Equal(1.0, Math.Abs(Cfr1(1)), 6)
        Assert.Equal(-Cfr1(1), Cfr2(1), 6)
        Dim w = Cycles.PicFixedPlot.Width
        For Each p In {New Complex(Cfr1(1), Cfi1(1)), New Complex(Cfr2(1), Cfi2(1))}
            ' The frame is ±1.2 on both axes, a square 2.4 wide, with y flipped. With w = 240, the
            ' point 1 maps to (220, 120).
            Dim x = CInt((p.Real + 1.2) / 2.4 * w), y = CInt((1.2 - p.Imaginary) / 2.4 * w)
            Assert.Equal(PlotFun.GetColor(p.Real, p.Imaginary).ToArgb(), HiddenFixedPlot.GetPixel(x, y).ToArgb())
        Next
        ' f(z) = 2z has no attracting cycle: the plot is only the black clear.
        PlotF("0", "2", "0", "0")
        ' Every second column, every row.
        For x = 0 To HiddenFixedPlot.Width - 1 Step 2
            For y = 0 To HiddenFixedPlot.Height - 1
                Assert.Equal(Color.Black.ToArgb(), HiddenFixedPlot.GetPixel(x, y).ToArgb())
            Next
        Next
        ' With no cycle found, the first strip is hidden.
        Assert.False(Picture.picFixed1.Visible)
    End Sub

    <Fact>
    Public Sub AReopenedFixedCyclesWindowShowsTheLastSearch()
        Dim f = Start()
        PlotF("0", "2", "1", "0")
        f.btnShowFixedPlot.PerformClick()
        ' Closing disposes the default instance, so the next click creates a new window. Its
        ' Paint, run by Refresh, must show the last search's plot again.
        Cycles.Close()
        f.btnShowFixedPlot.PerformClick()
        Cycles.Refresh()
        Assert.Same(HiddenFixedPlot, Cycles.PicFixedPlot.Image)
    End Sub

    <Fact>
    Public Sub ImageWindowHoverRecentrePanAndStrips()
        Dim f = Start()
        PlotF("0", "2", "1", "0")
        Draw()
        Dim pic = Picture.picComplexImage
        Raise(pic, "MouseMove", At(30, 40))
        ' The hover reports the centre of pixel (30, 40).
        Dim z As New Complex(Xlow + 30.5 * Dx, Yhigh - 40.5 * Dy)
        Dim Gr, Gi As Double
        GetG(z.Real, z.Imaginary, Gr, Gi)
        Assert.Equal(" Z = " & MouseLocation, Picture.lblImageData1.Text)
        Assert.Equal(" G(Z) = " & GatMouse, Picture.lblImageData2.Text)
        Assert.Equal(0, Complex.Abs(Value(MouseLocation) - z), 4)
        Assert.Equal(0, Complex.Abs(Value(GatMouse) - New Complex(Gr, Gi)), 3)
        ' A double-click makes the hovered point the new centre and copies its text into the
        ' centre field.
        Raise(pic, "DoubleClick", EventArgs.Empty)
        Assert.Equal(MouseLocation, f.txtCenter.Text)
        Assert.Equal(0, Complex.Abs(New Complex(CZr, CZi) - z), 4)
        Dim before As New Complex(CZr, CZi)
        Raise(pic, "MouseDown", At(10, 10))
        Raise(pic, "MouseUp", At(30, 20))
        ' A drag from (10, 10) to (30, 20) moves the centre by -20 Dx and +10 Dy, so the picture
        ' follows the mouse.
        Assert.Equal(0, Complex.Abs(New Complex(CZr, CZi) - before - New Complex(-20 * Dx, 10 * Dy)), 3)
        Raise(Picture.picFixed1, "MouseMove", At(5, 5))
        Assert.Equal("Fixed Point", Picture.lblImageData1.Text)
        Assert.Equal(0, Complex.Abs(Value(Picture.lblImageData2.Text) - New Complex(Cfr1(1), Cfi1(1))), 4)
        ' A drag held from a strip to far above it shows the strip's first point.
        Raise(Picture.picFixed1, "MouseMove", At(5, -500))
        Assert.Equal(0, Complex.Abs(Value(Picture.lblImageData2.Text) - New Complex(Cfr1(1), Cfi1(1))), 4)
        Raise(Picture.picFixed2, "MouseMove", At(5, -500))
        Assert.Equal(0, Complex.Abs(Value(Picture.lblImageData2.Text) - New Complex(Cfr2(1), Cfi2(1))), 4)
        Picture.picFixed1.Visible = False
        ' A double-click on a hidden strip shows it again.
        Raise(Picture.picFixed1, "DoubleClick", EventArgs.Empty)
        Assert.True(Picture.picFixed1.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesAllThreeWindows()
        Dim f = Start()
        PlotF("0", "2", "1", "0")
        f.btnShowFixedPlot.PerformClick()
        ' The default instances are fetched before Exit, because they are disposed afterwards.
        Dim p = Picture(), c = Cycles()
        f.mnuExit.PerformClick()
        Assert.True(f.IsDisposed And p.IsDisposed And c.IsDisposed)
    End Sub

    <Fact>
    Public Sub FormulasAreParsedAndABadOneShowsItsMessage()
        Dim f = Start()
        PlotF("(1+I)^2/2", "EXP(LOG(3))", "2E-1", "-COS(PI)+z")
        Assert.Equal(0, Complex.Abs(New Complex(A2r, A2i) - Complex.ImaginaryOne), 12)
        Assert.Equal(0, Complex.Abs(New Complex(A1r, A1i) - 3), 12)
        Assert.Equal(0.2, B2r, 12)
        ' -COS(PI) + z gives 1, so z reads as 0 when a coefficient is evaluated.
        Assert.Equal(1.0, B1r, 12)
        Dim boxes = Messages(Sub() PlotF("2**3", "2", "1", "0"))
        ' Exactly one box appears: the message, a line break, and the formula up to where parsing
        ' failed, marked with " <-".
        Assert.Equal({"Operand expected" & vbCrLf & "2** <-"}, boxes)
    End Sub
End Class
