''' <summary>One test for each job of shared/JOBS.md, in its order.</summary>
Public Class JobTests

    ''' <summary>Where a pad marks the value v (real) on the scale rmax: DrawQuickSet's mapping.</summary>
    Private Function PadX(pad As PictureBox, v As Double, rmax As Double) As Integer
        Return CInt(v * (pad.Width - 1) / (2 * rmax) + CInt((pad.Width - 1) / 2))
    End Function

    <Fact>
    Public Sub StartDrawsThePadsAndTheHiddenImage()
        Dim f = Start()
        Assert.True(f.Visible)
        Assert.Equal(Picture.picComplexImage.Size, HiddenGraph.Size)
        Assert.Equal(Color.Black.ToArgb(), HiddenGraph.GetPixel(5, 5).ToArgb())
        Assert.Same(HiddenQuickZd, f.picQuickSetZd.Image)
        Dim c = CInt((f.picQuickSetZn.Width - 1) / 2)
        ' A1 pad: the unit disc is black, the rest of the pad's disc white.
        Assert.Equal(Color.Black.ToArgb(), HiddenQuickZn.GetPixel(c, c).ToArgb())
        Assert.Equal(Color.White.ToArgb(), HiddenQuickZn.GetPixel(c, 3).ToArgb())
        ' B1 = 5 on its pad's 20 scale.
        Assert.Equal(Color.Red.ToArgb(), HiddenQuickZd.GetPixel(PadX(f.picQuickSetZd, 5, 20), c).ToArgb())
    End Sub

    <Fact>
    Public Sub PlotParsesSearchesAndDrawsG()
        Dim f = Start()
        PlotF("0", "2", "1", "0")
        Assert.Equal({0.0, 0.0, 2.0, 0.0, 1.0, 0.0, 0.0, 0.0}, {A2r, A2i, A1r, A1i, B2r, B2i, B1r, B1i})
        Assert.Equal("GPlot - drawing", f.Text)
        Assert.True(Picture.Visible)
        Assert.True(Picture.picFixed1.Visible And Picture.picFixed2.Visible)
        Assert.Equal("point", Picture.lblFixed1ID2.Text)
        Assert.Equal(" 0", Picture.lblFixed1M.Text)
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
End Class
