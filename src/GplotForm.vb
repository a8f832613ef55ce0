' Drives a complex-function plotter from four coefficient text boxes plus a center and a height.
' Each box is run through Parse and then Evaluate at 0, which fills a real and imaginary pair.
' Those numbers and the bitmap size set up a pixel grid that the heartbeat timer fills one
' PlotFuzzyLine call at a time. State is shared through variables declared outside this form, such
' as HiddenGraph, HiddenWidth, HiddenHeight, the coefficient strings and the modulus ranges, so
' every sizing handler must set HiddenWidth and HiddenHeight before it clicks mnuPlot, which
' rebuilds HiddenGraph from them. Randomize, the quick-set picture clicks, the size buttons and
' the last-function menu all end by writing the text boxes and clicking mnuPlot, while Save and
' Open move the coefficients through a small key=value text file with a matching bitmap.
Imports System.IO
Public Class GplotForm


    ''' <summary>
    ''' Sizes each off-screen bitmap to the picture box that will show it, so the plot grid later
    ''' derived from HiddenWidth and HiddenHeight matches the visible control. Default ranges are
    ''' then read once from the option text boxes. The copies kept in ZZnMaxmod, ZnMaxMod and the
    ''' rest are what btnReset restores later. The four quick-set pictures are drawn only after the
    ''' ranges are set.
    ''' </summary>
    Private Sub GplotForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        HiddenWidth = ImageForm.picComplexImage.Width
        HiddenHeight = ImageForm.picComplexImage.Height
        HiddenGraph = New Bitmap(HiddenWidth, HiddenHeight, Imaging.PixelFormat.Format24bppRgb)
        Call InitializeGPlot()
        HiddenFixed1 = New Bitmap(ImageForm.picFixed1.Width, ImageForm.picFixed1.Height, Imaging.PixelFormat.Format24bppRgb)
        HiddenFixed2 = New Bitmap(ImageForm.picFixed2.Width, ImageForm.picFixed2.Height, Imaging.PixelFormat.Format24bppRgb)
        HiddenQuickZn = New Bitmap(picQuickSetZn.Width, picQuickSetZn.Height, Imaging.PixelFormat.Format32bppRgb)
        HiddenQuickZZn = New Bitmap(picQuickSetZZn.Width, picQuickSetZZn.Height, Imaging.PixelFormat.Format32bppRgb)
        HiddenQuickZd = New Bitmap(picQuickSetZd.Width, picQuickSetZd.Height, Imaging.PixelFormat.Format32bppRgb)
        HiddenQuickZZd = New Bitmap(picQuickSetZZd.Width, picQuickSetZZd.Height, Imaging.PixelFormat.Format32bppRgb)
        HiddenFixedPlot = New Bitmap(FixedPointForm.PicFixedPlot.Width, FixedPointForm.PicFixedPlot.Height, Imaging.PixelFormat.Format24bppRgb)
        Call InitializeFixedplot()
        'default settings
        ZZnBiasLow = True
        ZnBiasLow = True
        ZZdBiasLow = True
        ZdBiasLow = True
        PolarCoordinates = True
        ' CDbl throws on text that is not a number, so the designer values of these option boxes
        ' must be numeric for the form to load.
        ZZnMaxmod = CDbl(txtZZnMaxMod.Text)
        ZnMaxMod = CDbl(txtZnMaxMod.Text)
        ZnMinMod = CDbl(txtZnMinMod.Text)
        ZZdMaxMod = CDbl(txtZZdMaxMod.Text)
        ZdMaxMod = CDbl(txtZdMaxMod.Text)
        ' Each range starts with the modulus running from a minimum up to the option maximum and
        ' the angle covering the full turn from 0 to 2π. Only A1's minimum comes from a text box;
        ' the other minimums are 0.
        ZZnRmax = ZZnMaxmod    'max modulus of A2
        LnEpsDefault = CDbl(txtLnEps.Text)
        ZZnRmin = 0.0   'minimum modulus of A2
        ZZnThetamin = 0.0    'minimum angle of A2
        ZZnThetamax = 2 * Math.PI    'maximum angle of A2

        ZnRmax = ZnMaxMod    'max modulus of A1
        ZnRmin = ZnMinMod   'minimum modulus of A1
        ZnThetamin = 0.0    'minimum angle of A1
        ZnThetamax = 2 * Math.PI    'maximum angle of A1

        ZZdRmax = ZZdMaxMod    'max modulus of B2
        ZZdRmin = 0.0    'minimum modulus of B2
        ZZdThetamin = 0.0    'minimum angle of B2
        ZZdThetamax = 2 * Math.PI    'maximum angle of B2

        ZdRmax = ZdMaxMod    'max modulus of B1
        ZdRmin = 0.0    'minimum modulus of B1
        ZdThetamin = 0.0    'minimum angle of B1
        ZdThetamax = 2 * Math.PI    'maximum angle of B1
        Call DrawQuickSetZn()
        Call DrawQuickSetZZn()
        Call DrawQuickSetZd()
        Call DrawQuickSetZZd()
        ' Drawing through CreateGraphics is not retained and is wiped when the group box repaints,
        ' so GplotForm_Paint draws the same line again.
        Dim g As Graphics = grpFunction.CreateGraphics
        g.DrawLine(Pens.Black, 83, 64, 367, 64)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Clears HiddenGraph to black, and Invalidate queues a repaint of this form, which runs
    ''' GplotForm_Paint. Callers must have created HiddenGraph at its new size first, since this
    ''' only paints over the bitmap that is there.
    ''' </summary>
    Private Sub InitializeGPlot()
        Dim g1 As Graphics = Graphics.FromImage(HiddenGraph)
        g1.Clear(Color.Black)
        g1.Dispose()
        Invalidate()
    End Sub

    Private Sub picComplexImage_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Reassigns the four HiddenQuick bitmaps to their picture boxes on each repaint, so their
    ''' current contents are what is shown.
    ''' </summary>
    Private Sub GplotForm_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = grpFunction.CreateGraphics
        g.DrawLine(Pens.Black, 83, 64, 367, 64)
        g.Dispose()
        picQuickSetZn.Image = HiddenQuickZn
        picQuickSetZZn.Image = HiddenQuickZZn
        picQuickSetZd.Image = HiddenQuickZd
        picQuickSetZZd.Image = HiddenQuickZZd
    End Sub

    ''' <summary>
    ''' Starts a new plot: reads every input, sets up the pixel grid and turns on the heartbeat
    ''' timer; the image itself is filled later, tick by tick. For example, a 650 by 500 bitmap with
    ''' height 10 and center 0 gives Dy = Dx = 10 / 500 = 0.02, Yhigh = 0.02 * 250 = 5 and Xlow =
    ''' -0.02 * 325 = -6.5. The grid then covers x from -6.5 to 6.5 and y from 5 down to -5, with
    ''' TotalPoints = 325000.
    ''' </summary>
    Private Sub mnuPlot_Click(sender As Object, e As EventArgs) Handles mnuPlot.Click
        PlotDef = True
        ' The bitmap is rebuilt here from HiddenWidth and HiddenHeight, so the size handlers only
        ' need to set those two values before clicking this menu.
        HiddenGraph.Dispose()
        HiddenGraph = New Bitmap(HiddenWidth, HiddenHeight, Imaging.PixelFormat.Format24bppRgb)
        ImageForm.Show()
        ' From here to the end of this handler, a run-time error passes on to the next statement,
        ' so a failing step does not stop the setup from reaching the timer start.
        On Error Resume Next
        Call InitializeFixedplot()
        ImageForm.picFixed1.Visible = False
        ImageForm.picFixed2.Visible = False
        ImageForm.lblFixed1ID1.Visible = False
        ImageForm.lblFixed1ID2.Visible = False
        ImageForm.lblFixed2ID1.Visible = False
        ImageForm.lblFixed2ID2.Visible = False
        ImageForm.lblFixed1M.Visible = False
        ImageForm.lblFixed2M.Visible = False
        ImageForm.lblFixed1NCycle.Visible = False
        ImageForm.lblFixed2NCycle.Visible = False
        LnEps = Val(txtLnEps.Text)
        ' The strings of the previous plot are kept before the current text is taken, so mnuLastF
        ' can restore them. Because mnuLastF plots again, repeated use swaps between the last two
        ' functions: after plotting F1 then F2 it restores F1, and the next use restores F2.
        AA2Str = A2Str
        AA1Str = A1Str
        BB2Str = B2Str
        BB1Str = B1Str
        CCenterStr = CenterStr
        HHeightStr = HeightStr
        A2Str = txtZZn.Text
        A1Str = txtZn.Text
        B2Str = txtZZd.Text
        B1Str = txtZd.Text
        CenterStr = txtCenter.Text
        HeightStr = txtHeight.Text
        Dim HeightIm As Double
        ' Each input is parsed and then evaluated at 0 + 0i, with Evaluate writing the real and
        ' imaginary parts into its last two arguments. Each Evaluate follows the Parse of the same
        ' text box.
        Parse(txtHeight.Text)
        Evaluate(0.0, 0.0, PicHeight, HeightIm)
        Parse(txtCenter.Text)
        Evaluate(0.0, 0.0, CZr, CZi)
        Parse(txtZZn.Text)
        Evaluate(0.0, 0.0, A2r, A2i)
        Parse(txtZn.Text)
        Evaluate(0.0, 0.0, A1r, A1i)
        Parse(txtZZd.Text)
        Evaluate(0.0, 0.0, B2r, B2i)
        Parse(txtZd.Text)
        Evaluate(0.0, 0.0, B1r, B1i)
        Me.Text = "GPlot - drawing"
        Dim g1 = Graphics.FromImage(HiddenGraph)
        g1.Clear(Color.Black)
        g1.Dispose()
        FixedPoints = True
        If FixedPoints = True Then
            Call SearchFixedPoints(50)
        End If
        Imax = HiddenWidth
        Jmax = HiddenHeight
        ' Pixels are square: the vertical step is the height divided by the row count, and the
        ' horizontal step reuses it, so a wider bitmap shows more of the real axis rather than
        ' stretching it.
        Dy = PicHeight / Jmax
        Dx = Dy
        Yhigh = CZi + Dy * Jmax / 2.0
        Xlow = CZr - Dx * Imax / 2.0
        TotalPoints = Imax * Jmax
        ThisPoint = 0
        J = 1
        ' A Windows Forms timer ticks on the UI thread, so the image is filled in pieces between
        ' user events rather than in one blocking loop.
        tmrHeartBeat.Enabled = True
        PlottingImage = True
    End Sub

    ''' <summary>
    ''' Draws a random value for each of the four coefficients within its modulus and angle range
    ''' and writes it into the matching text box in polar or rectangular form. It then redraws the
    ''' quick-set pictures and plots. Center and height are reset to 0 and 10 first, so every random
    ''' function is viewed over the same window.
    ''' </summary>
    Private Sub mnuRandomize_Click(sender As Object, e As EventArgs) Handles mnuRandomize.Click
        txtCenter.Text = "0"
        txtHeight.Text = "10"
        PlotAbort = True
        Dim MyRound As Integer = 5
        Dim ThisR As Double
        Dim Istr As String
        Dim ThisTheta As Double
        Dim StateName As String
        Dim er As Double
        Dim ei As Double
        ' Clicking btnTiny runs its Click handler, which shrinks the image to 130 by 130 and
        ' starts its own plot before the coefficients below are replaced.
        If chkTinyOnRandom.Checked = True Then
            btnTiny.PerformClick()
        End If

        ' Randomize seeds Rnd from the system timer, so each run gives new values.
        Randomize()
        ' With BiasLow set, the modulus uses the product of two uniform draws, whose mean is 1/4
        ' rather than 1/2, so small moduli come up more often. For example, a range of 0 to 3 with
        ' draws of 0.5 and 0.5 gives 3 * 0.25 = 0.75, where a single draw of 0.5 would give 1.5.
        If ZZnBiasLow = True Then
            ThisR = (ZZnRmax - ZZnRmin) * Rnd() * Rnd() + ZZnRmin
        Else
            ThisR = (ZZnRmax - ZZnRmin) * Rnd() + ZZnRmin
        End If
        ThisTheta = (ZZnThetamax - ZZnThetamin) * Rnd() + ZZnThetamin
        ' Polar text has the form modulus*exp(angleI). For example, modulus 1.23456 and angle 2.5
        ' give "1.235*exp(2.5I)", because "##0.0##" keeps at most three decimals and at least one.
        If PolarCoordinates = True Then
            StateName = Format(Math.Round(ThisR, MyRound), "##0.0##") & "*exp("
            StateName = StateName & Format(Math.Round(ThisTheta, MyRound), "#0.0##") & "I)"
        Else
            ' Rectangular text joins the two parts made by Str, which puts a leading space before
            ' a non-negative number. So real 1.5 and imaginary 2 give " 1.5+ 2I", while imaginary
            ' -2 gives " 1.5-2I".
            er = Math.Round(ThisR * Math.Cos(ThisTheta), MyRound)
            ei = Math.Round(ThisR * Math.Sin(ThisTheta), MyRound)
            Istr = Str(ei)
            If ei >= 0 Then Istr = "+" & Istr
            StateName = Str(er) & Istr & "I"
        End If
        txtZZn.Text = StateName

        ' A1 multiplies three draws, with mean 1/8, so it leans harder toward its minimum, which
        ' is ZnRmin rather than 0. Its polar format also allows five decimals instead of three.
        If ZnBiasLow = True Then
            ThisR = (ZnRmax - ZnRmin) * Rnd() * Rnd() * Rnd() + ZnRmin
        Else
            ThisR = (ZnRmax - ZnRmin) * Rnd() + ZnRmin
        End If
        ThisTheta = (ZnThetamax - ZnThetamin) * Rnd() + ZnThetamin
        If PolarCoordinates = True Then
            StateName = Format(Math.Round(ThisR, MyRound), "##0.0####") & "*exp("
            StateName = StateName & Format(Math.Round(ThisTheta, MyRound), "#0.0####") & "I)"
        Else
            er = Math.Round(ThisR * Math.Cos(ThisTheta), MyRound)
            ei = Math.Round(ThisR * Math.Sin(ThisTheta), MyRound)
            Istr = Str(ei)
            If ei >= 0 Then Istr = "+" & Istr
            StateName = Str(er) & Istr & "I"
        End If
        txtZn.Text = StateName

        If ZZdBiasLow = True Then
            ThisR = (ZZdRmax - ZZdRmin) * Rnd() * Rnd() + ZZdRmin
        Else
            ThisR = (ZZdRmax - ZZdRmin) * Rnd() + ZZdRmin
        End If
        ThisTheta = (ZZdThetamax - ZZdThetamin) * Rnd() + ZZdThetamin
        If PolarCoordinates = True Then
            StateName = Format(Math.Round(ThisR, MyRound), "##0.0##") & "*exp("
            StateName = StateName & Format(Math.Round(ThisTheta, MyRound), "#0.0##") & "I)"
        Else
            er = Math.Round(ThisR * Math.Cos(ThisTheta), MyRound)
            ei = Math.Round(ThisR * Math.Sin(ThisTheta), MyRound)
            Istr = Str(ei)
            If ei >= 0 Then Istr = "+" & Istr
            StateName = Str(er) & Istr & "I"
        End If
        txtZZd.Text = StateName

        If ZdBiasLow = True Then
            ThisR = (ZdRmax - ZdRmin) * Rnd() * Rnd() + ZdRmin
        Else
            ThisR = (ZdRmax - ZdRmin) * Rnd() + ZdRmin
        End If
        ThisTheta = (ZdThetamax - ZdThetamin) * Rnd() + ZdThetamin
        If PolarCoordinates = True Then
            StateName = Format(Math.Round(ThisR, MyRound), "##0.0##") & "*exp("
            StateName = StateName & Format(Math.Round(ThisTheta, MyRound), "#0.0##") & "I)"
        Else
            er = Math.Round(ThisR * Math.Cos(ThisTheta), MyRound)
            ei = Math.Round(ThisR * Math.Sin(ThisTheta), MyRound)
            Istr = Str(ei)
            If ei >= 0 Then Istr = "+" & Istr
            StateName = Str(er) & Istr & "I"
        End If
        txtZd.Text = StateName
        Call DrawQuickSetZd()
        Call DrawQuickSetZn()
        Call DrawQuickSetZZd()
        Call DrawQuickSetZZn()
        mnuPlot.PerformClick()
    End Sub

    ''' <summary>
    ''' Each tick adds one step of the image while PlottingImage is set; mnuPlot raises that flag
    ''' and enables the timer.
    ''' </summary>
    Private Sub tmrHeartBeat_Tick(sender As Object, e As EventArgs) Handles tmrHeartBeat.Tick
        If PlottingImage Then PlotFuzzyLine()
    End Sub

    ''' <summary>
    ''' Saves the function as a text file and the current image as a bitmap, both under the chosen
    ''' name with its extension replaced by .gpf and .bmp.
    ''' </summary>
    Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
        If sfdSaveImageAndFunction.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FunctionFile = sfdSaveImageAndFunction.FileName
            ' A dot counts as an extension only when it comes after the last backslash. So
            ' "pics\a.gpf" becomes "pics\a", while in "out.old\pic" the dot sits in the folder
            ' name and nothing is cut.
            Dim loc As Integer = InStrRev(FunctionFile, ".")
            If loc <> 0 And loc > InStrRev(FunctionFile, "\") Then
                FunctionFile = Strings.Left(FunctionFile, loc - 1)
            End If
            ' StreamWriter with a path replaces any existing file of that name.
            Dim sw = New StreamWriter(FunctionFile & ".gpf")
            sw.WriteLine("GPlot")
            ' The coefficients written are the strings stored by the last plot, not the current
            ' text boxes, so the file matches the saved bitmap.
            sw.WriteLine("N2=" & A2Str)
            sw.WriteLine("N1=" & A1Str)
            sw.WriteLine("D2=" & B2Str)
            sw.WriteLine("D1=" & B1Str)
            Dim PolarCenter As String
            ' The center is written in polar form from its evaluated parts; for CZr = 3 and CZi =
            ' 4 the modulus part is "5.0". Str gives the height a leading space, as in "Height=
            ' 10".
            PolarCenter = Format(Math.Sqrt(CZr * CZr + CZi * CZi), "#########0.0#########") & "*exp("
            PolarCenter = PolarCenter & Format(Phase(CZr, CZi), "##0.0###") & "I)"
            sw.WriteLine("Center=" & PolarCenter)
            sw.WriteLine("Height=" & Str(PicHeight))
            sw.Close()
            sw.Dispose()
            HiddenGraph.Save(FunctionFile & ".bmp", Imaging.ImageFormat.Bmp)
        End If
    End Sub

    ''' <summary>
    ''' Loads a .gpf file into the text boxes without plotting; the first line must be exactly
    ''' "GPlot" or nothing is read. The quick-set pictures are redrawn in every case, even when the
    ''' dialog is cancelled.
    ''' </summary>
    Private Sub tsmOpen_Click(sender As Object, e As EventArgs) Handles tsmOpen.Click
        If ofdLoadFunction.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sr = New StreamReader(ofdLoadFunction.FileName)
            Dim ThisString As String
            ThisString = sr.ReadLine()
            If ThisString = "GPlot" Then
                ThisString = sr.ReadLine()
                Dim loc As Integer
                Dim lft As String
                Dim rght As String
                Do While Not ThisString Is Nothing
                    ' The split is at the first "=", so a value may itself contain "=". Unknown keys,
                    ' and lines without "=", are ignored, and a repeated key keeps its last value.
                    loc = InStr(ThisString, "=")
                    ' For example, "Center=1.0*exp(0.5I)" has its first "=" at position 7, giving
                    ' the key "Center" and the value "1.0*exp(0.5I)".
                    lft = Strings.Left(ThisString, Math.Max(loc - 1, 0))
                    rght = Strings.Right(ThisString, Len(ThisString) - loc)
                    Select Case lft
                        Case "N2" : txtZZn.Text = rght
                        Case "N1" : txtZn.Text = rght
                        Case "D2" : txtZZd.Text = rght
                        Case "D1" : txtZd.Text = rght
                        Case "Center" : txtCenter.Text = rght
                        Case "Height" : txtHeight.Text = rght
                    End Select
                    ThisString = sr.ReadLine()
                Loop
                ' FunctionFile is set only for a file that started with the header.
                FunctionFile = ofdLoadFunction.FileName
            End If
            sr.Close()
            sr.Dispose()
        End If
        Call DrawQuickSetZd()
        Call DrawQuickSetZn()
        Call DrawQuickSetZZd()
        Call DrawQuickSetZZn()
    End Sub

    Private Sub btnTiny_Click(sender As Object, e As EventArgs)
        ImageForm.Width = 300
        ImageForm.Height = 195 + 345
        HiddenWidth = 130
        HiddenHeight = 130
        ImageForm.picComplexImage.Width = HiddenWidth
        ImageForm.picComplexImage.Height = HiddenHeight
        txtImageWidth.Text = ImageForm.picComplexImage.Width
        txtImageHeight.Text = ImageForm.picComplexImage.Height
        ImageForm.lblImageData1.Left = 0
        ImageForm.lblImageData1.Top = ImageForm.Height - 65
        ImageForm.lblImageData1.Width = (ImageForm.Width - 30) / 2
        ImageForm.lblImageData2.Left = ImageForm.Width / 2
        ImageForm.lblImageData2.Top = ImageForm.Height - 65
        ImageForm.lblImageData2.Width = (ImageForm.Width - 30) / 2
        mnuPlot.PerformClick()
    End Sub

    Private Sub btnPostcard_Click(sender As Object, e As EventArgs)
        ImageForm.Width = 650 + 220
        ImageForm.Height = 500 + 140
        HiddenWidth = 650
        HiddenHeight = 500
        ImageForm.picComplexImage.Width = HiddenWidth
        ImageForm.picComplexImage.Height = HiddenHeight
        txtImageWidth.Text = ImageForm.picComplexImage.Width
        txtImageHeight.Text = ImageForm.picComplexImage.Height
        ImageForm.lblImageData1.Left = 0
        ImageForm.lblImageData1.Top = ImageForm.Height - 65
        ImageForm.lblImageData1.Width = (ImageForm.Width - 30) / 2
        ImageForm.lblImageData2.Left = ImageForm.Width / 2
        ImageForm.lblImageData2.Top = ImageForm.Height - 65
        ImageForm.lblImageData2.Width = (ImageForm.Width - 30) / 2
        mnuPlot.PerformClick()
    End Sub

    Private Sub btnCustom_Click(sender As Object, e As EventArgs)
        Dim HiddenSize As Integer
        Dim HiddenSizeH As Integer
        HiddenSize = Val(txtImageWidth.Text)
        HiddenSizeH = Val(txtImageHeight.Text)
        If HiddenSize < 32 Then HiddenSize = 32
        If HiddenSize > 2000 Then HiddenSize = 2000
        If HiddenSizeH < 32 Then HiddenSizeH = 32
        If HiddenSizeH > 2000 Then HiddenSizeH = 2000
        HiddenWidth = HiddenSize
        HiddenHeight = HiddenSizeH
        Dim D1 As Double = HiddenSize / 1200.0
        Dim D2 As Double = HiddenSizeH / 750.0
        Dim D0 As Double = D1
        If D0 < D2 Then D0 = D2
        If D0 > 1.0 Then
            HiddenSize = HiddenSize / D0
            HiddenSizeH = HiddenSizeH / D0
        End If
        Dim ImageFormWidth As Integer
        Dim ImageFormHeight As Integer
        ImageFormWidth = 220 + Val(txtImageWidth.Text)
        ImageFormHeight = 540 + Val(txtImageHeight.Text) - 400
        If ImageFormHeight < 540 Then ImageFormHeight = 540
        ImageForm.Width = ImageFormWidth
        ImageForm.Height = ImageFormHeight
        ImageForm.picComplexImage.Width = HiddenSize
        ImageForm.picComplexImage.Height = HiddenSizeH
        ImageForm.lblImageData1.Left = 0
        ImageForm.lblImageData1.Top = ImageForm.Height - 65
        ImageForm.lblImageData1.Width = (ImageForm.Width - 30) / 2
        ImageForm.lblImageData2.Left = ImageForm.Width / 2
        ImageForm.lblImageData2.Top = ImageForm.Height - 65
        ImageForm.lblImageData2.Width = (ImageForm.Width - 30) / 2

        mnuPlot.PerformClick()
    End Sub

    Private Sub mnuMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuMain.ItemClicked

    End Sub

    ''' <summary>
    ''' Restores the strings that the last plot replaced and plots them. FunctionFile is cleared
    ''' after the plot, so the restored function is no longer tied to a file name.
    ''' </summary>
    Private Sub mnuLastF_Click(sender As Object, e As EventArgs) Handles mnuLastF.Click
        txtZZn.Text = AA2Str
        txtZn.Text = AA1Str
        txtZZd.Text = BB2Str
        txtZd.Text = BB1Str
        txtCenter.Text = CCenterStr
        txtHeight.Text = HHeightStr
        Call DrawQuickSetZd()
        Call DrawQuickSetZn()
        Call DrawQuickSetZZd()
        Call DrawQuickSetZZn()
        mnuPlot.PerformClick()
        FunctionFile = ""
    End Sub

    Private Sub picQuickSetZn_Click(sender As Object, e As EventArgs)
        Dim zI As Double
        Dim zR As Double
        Dim result As Boolean
        result = Parse(txtZn.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZnRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZn.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = Zr0
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax And HmaxMod > 1.0 Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQr As String
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQr = Str(qr)
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZn.Text = StateName
            Call DrawQuickSetZn()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZZn_Click(sender As Object, e As EventArgs)
        Dim result As Boolean
        Dim zR As Double
        Dim zI As Double
        result = Parse(txtZZn.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZdRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZZn.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQr As String
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQr = Str(qr)
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZZn.Text = StateName
            Call DrawQuickSetZZn()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZd_Click(sender As Object, e As EventArgs)
        Dim result As Boolean
        Dim zR As Double
        Dim zI As Double
        result = Parse(txtZd.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZdRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZd.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQr As String
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQr = Str(qr)
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZd.Text = StateName
            Call DrawQuickSetZd()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZd_MouseMove(sender As Object, e As MouseEventArgs)
        MouseX = e.X
        MouseY = e.Y
    End Sub

    Private Sub picQuickSetZZd_Click(sender As Object, e As EventArgs)
        Dim result As Boolean
        Dim zR As Double
        Dim zI As Double
        result = Parse(txtZZd.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZdRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZZd.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQr As String
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQr = Str(qr)
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZZd.Text = StateName
            Call DrawQuickSetZZd()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZZd_MouseMove(sender As Object, e As MouseEventArgs)
        MouseX = e.X
        MouseY = e.Y
    End Sub

    Private Sub picQuickSetZZn_MouseMove(sender As Object, e As MouseEventArgs)
        MouseX = e.X
        MouseY = e.Y
    End Sub

    Private Sub txtZZn_LostFocus(sender As Object, e As EventArgs)
        Call DrawQuickSetZZn()
    End Sub

    Private Sub txtZZn_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtZn_LostFocus(sender As Object, e As EventArgs)
        Call DrawQuickSetZn()
    End Sub

    Private Sub txtZn_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtZZd_LostFocus(sender As Object, e As EventArgs)
        Call DrawQuickSetZZd()
    End Sub

    Private Sub txtZZd_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtZd_LostFocus(sender As Object, e As EventArgs)
        Call DrawQuickSetZd()
    End Sub

    Private Sub txtZd_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub picQuickSetZn_MouseMove(sender As Object, e As MouseEventArgs)
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Only shows the fixed-point form; its plot bitmap is prepared by InitializeFixedplot in Load
    ''' and in mnuPlot.
    ''' </summary>
    Private Sub btnShowFixedPlot_Click(sender As Object, e As EventArgs) Handles btnShowFixedPlot.Click
        FixedPointForm.Show()
    End Sub

    ''' <summary>
    ''' Sets a 650 by 500 image, clears a fresh bitmap at that size and fits the image form around
    ''' it. The labels sit at 554, which is 66 pixels above the form's 620 bottom, the same offset
    ''' the custom size uses.
    ''' </summary>
    Private Sub btnPostcard_Click_1(sender As Object, e As EventArgs) Handles btnPostcard.Click
        HiddenWidth = 650
        HiddenHeight = 500
        HiddenGraph.Dispose()
        HiddenGraph = New Bitmap(HiddenWidth, HiddenHeight, Imaging.PixelFormat.Format24bppRgb)
        InitializeGPlot()
        txtImageWidth.Text = HiddenWidth
        txtImageHeight.Text = HiddenHeight
        ImageForm.Width = 660 + 220
        ImageForm.Height = 500 + 120
        ImageForm.picComplexImage.Width = HiddenWidth
        ImageForm.picComplexImage.Height = HiddenHeight
        ImageForm.lblImageData1.Location = New Point(1, 554)
        ImageForm.lblImageData1.Width = 310
        ImageForm.lblImageData2.Location = New Point(321, 554)
        ImageForm.lblImageData2.Width = 310
        mnuPlot.PerformClick()
    End Sub

    Private Sub txtCenter_TextChanged(sender As Object, e As EventArgs) Handles txtCenter.TextChanged

    End Sub

    ''' <summary>
    ''' Turns a click on the B2 picture into a new coefficient. The picture spans -Rmax to Rmax
    ''' across its width, where Rmax is the option maximum, raised to the current value's modulus if
    ''' that is larger, so the current value stays in view. The click position comes from MouseX and
    ''' MouseY, stored by the MouseMove handler, because a Click event carries no coordinates. For
    ''' example, width 100 and Rmax 4 give dr = 0.08. A click at (75, 25) then gives MX = 25, MY =
    ''' 25 and q = 2 + 2i, with modulus 2.828, so it is accepted.
    ''' </summary>
    Private Sub picQuickSetZZd_Click_1(sender As Object, e As EventArgs) Handles picQuickSetZZd.Click
        Dim zR As Double
        Dim zI As Double
        Parse(txtZZd.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZZdRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZZd.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        ' Zi0 reuses the width, so the picture is treated as square; MY is flipped so that upward
        ' on screen means a larger imaginary part.
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        ' Clicks outside the disk of radius Rmax, such as in the corners, are ignored and leave
        ' the text unchanged.
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZZd.Text = StateName
            Call DrawQuickSetZZd()
            mnuPlot.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the last pointer position over the picture for the following Click; all four quick-set
    ''' pictures share MouseX and MouseY.
    ''' </summary>
    Private Sub picQuickSetZZd_MouseMove1(sender As Object, e As MouseEventArgs) Handles picQuickSetZZd.MouseMove
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Uses the same mapping as the B2 picture, scaled by ZdRmax, and writes B1.
    ''' </summary>
    Private Sub picQuickSetZd_Click_1(sender As Object, e As EventArgs) Handles picQuickSetZd.Click
        Dim zR As Double
        Dim zI As Double
        Parse(txtZd.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZdRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZd.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZd.Text = StateName
            Call DrawQuickSetZd()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZd_MouseMove1(sender As Object, e As MouseEventArgs) Handles picQuickSetZd.MouseMove
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Uses the same mapping as the B2 picture, scaled by ZZnRmax, and writes A2.
    ''' </summary>
    Private Sub picQuickSetZZn_Click_1(sender As Object, e As EventArgs) Handles picQuickSetZZn.Click
        Dim zR As Double
        Dim zI As Double
        Parse(txtZZn.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZZnRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZZn.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        If HmaxMod <= Rmax Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZZn.Text = StateName
            Call DrawQuickSetZZn()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZZn_MouseMove1(sender As Object, e As MouseEventArgs) Handles picQuickSetZZn.MouseMove
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Uses the same mapping, scaled by ZnRmax, but a click must also land outside the unit circle.
    ''' This matches txtZn_LostFocus1, which replaces a value of modulus 1 or less with 1.1.
    ''' </summary>
    Private Sub picQuickSetZn_Click_1(sender As Object, e As EventArgs) Handles picQuickSetZn.Click
        Dim zR As Double
        Dim zI As Double
        Parse(txtZn.Text)
        Evaluate(0.0, 0.0, zR, zI)
        Dim Rmax As Double = ZnRmax
        Dim HmaxMod As Double = Math.Sqrt(zR * zR + zI * zI)
        If Rmax < HmaxMod Then Rmax = HmaxMod
        Dim dr As Double
        Dim w As Double = picQuickSetZn.Width
        dr = 2 * Rmax / w
        Dim Zr0, Zi0, MX, MY As Integer
        Zr0 = w / 2
        Zi0 = w / 2
        MX = MouseX - Zr0
        MY = Zi0 - MouseY
        Dim qr, qi As Double
        qr = MX * dr
        qi = MY * dr
        HmaxMod = Math.Sqrt(qr * qr + qi * qi)
        ' For example, with Rmax 4 and width 100, a click at (55, 45) gives q = 0.4 + 0.4i with
        ' modulus 0.566, and it is ignored.
        If HmaxMod <= Rmax And HmaxMod > 1.0 Then
            Dim Theta As Double = Phase(qr, qi)
            Dim strQi As String
            Dim StateName As String
            If PolarCoordinates = True Then
                StateName = Format(Math.Round(HmaxMod, 3), "##0.0##") & "*exp("
                StateName = StateName & Format(Math.Round(Theta, 3), "#0.0##") & "I)"
            Else
                strQi = Str(qi)
                If qi >= 0 Then strQi = "+" & strQi
                StateName = Str(qr) & strQi & "I"
            End If
            txtZn.Text = StateName
            Call DrawQuickSetZn()
            mnuPlot.PerformClick()
        End If
    End Sub

    Private Sub picQuickSetZn_MouseMove1(sender As Object, e As MouseEventArgs) Handles picQuickSetZn.MouseMove
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' Leaving a coefficient box redraws its quick-set picture for the typed value.
    ''' </summary>
    Private Sub txtZZn_LostFocus1(sender As Object, e As EventArgs) Handles txtZZn.LostFocus
        Call DrawQuickSetZZn()
    End Sub

    Private Sub txtZZn_TextChanged_1(sender As Object, e As EventArgs) Handles txtZZn.TextChanged

    End Sub

    ''' <summary>
    ''' Keeps A1's modulus above 1. The text is parsed and evaluated, and if its squared modulus is
    ''' 1 or less, the text becomes 1.1 before the picture is redrawn. For example, 0.5 + 0.5i gives
    ''' 0.5.
    ''' </summary>
    Private Sub txtZn_LostFocus1(sender As Object, e As EventArgs) Handles txtZn.LostFocus
        Dim zr As Double
        Dim zi As Double
        Parse(txtZn.Text)
        Evaluate(0.0, 0.0, zr, zi)
        If zr * zr + zi * zi <= 1.0 Then txtZn.Text = 1.1
        Call DrawQuickSetZn()
    End Sub

    Private Sub txtZn_TextChanged_1(sender As Object, e As EventArgs) Handles txtZn.TextChanged

    End Sub

    Private Sub txtZZd_LostFocus1(sender As Object, e As EventArgs) Handles txtZZd.LostFocus
        Call DrawQuickSetZZd()
    End Sub

    Private Sub txtZZd_TextChanged_1(sender As Object, e As EventArgs) Handles txtZZd.TextChanged

    End Sub

    Private Sub txtZd_LostFocus1(sender As Object, e As EventArgs) Handles txtZd.LostFocus
        Call DrawQuickSetZd()
    End Sub

    Private Sub txtZd_TextChanged_1(sender As Object, e As EventArgs) Handles txtZd.TextChanged

    End Sub

    ''' <summary>
    ''' Sets a 130 by 130 image, clears a fresh bitmap and fixes the image form at 300 by 540, with
    ''' the labels at 474, again 66 pixels above the bottom. HiddenWidth and HiddenHeight are set
    ''' before the bitmap is rebuilt and before mnuPlot, which reads them.
    ''' </summary>
    Private Sub btnTiny_Click_1(sender As Object, e As EventArgs) Handles btnTiny.Click
        HiddenWidth = 130
        HiddenHeight = 130

        HiddenGraph.Dispose()
        HiddenGraph = New Bitmap(HiddenWidth, HiddenHeight, Imaging.PixelFormat.Format24bppRgb)
        InitializeGPlot()

        txtImageWidth.Text = HiddenWidth
        txtImageHeight.Text = HiddenHeight

        ImageForm.Width = 300
        ImageForm.Height = 195 + 345
        ImageForm.picComplexImage.Width = HiddenWidth
        ImageForm.picComplexImage.Height = HiddenHeight
        ImageForm.lblImageData1.Location = New Point(1, 474)
        ImageForm.lblImageData1.Width = 135
        ImageForm.lblImageData2.Location = New Point(146, 474)
        ImageForm.lblImageData2.Width = 135
        mnuPlot.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds a bitmap of the typed size but shows it scaled down to fit 800 by 550, where
    ''' sizeCorrection is the largest of width/800, height/550 and 1. For example, 1600 by 1100
    ''' gives 2, an 800 by 550 picture box and a 970 by 670 form. A size of 1000 by 300 gives 1.25,
    ''' an 800 by 240 picture and a form 970 wide whose height of 360 is raised to the 540 minimum.
    ''' </summary>
    Private Sub btnCustom_Click_1(sender As Object, e As EventArgs) Handles btnCustom.Click
        ' Val yields 0 for non-numeric text. The size is then clamped to 1 to 4000 per side.
        HiddenWidth = Val(txtImageWidth.Text)
        HiddenHeight = Val(txtImageHeight.Text)
        If HiddenWidth < 1 Then HiddenWidth = 1
        If HiddenHeight < 1 Then HiddenHeight = 1
        If HiddenWidth > 4000 Then HiddenWidth = 4000
        If HiddenHeight > 4000 Then HiddenHeight = 4000

        HiddenGraph.Dispose()
        HiddenGraph = New Bitmap(HiddenWidth, HiddenHeight, Imaging.PixelFormat.Format24bppRgb)
        InitializeGPlot()
        Dim sizeCorrection As Double = 1.0

        If HiddenWidth / 800.0 > sizeCorrection Then sizeCorrection = HiddenWidth / 800.0
        If HiddenHeight / 550.0 > sizeCorrection Then sizeCorrection = HiddenHeight / 550.0

        ' The boxes are rewritten with the clamped values, so typing 5000 shows 4000.
        txtImageWidth.Text = HiddenWidth
        txtImageHeight.Text = HiddenHeight
        Dim ImageFormWidth As Integer
        Dim ImageFormHeight As Integer
        ImageFormWidth = HiddenWidth / sizeCorrection
        ImageFormHeight = HiddenHeight / sizeCorrection
        ImageForm.Width = ImageFormWidth + 170
        If ImageForm.Width < 300 Then ImageForm.Width = 300
        ImageForm.Height = ImageFormHeight + 120
        If ImageForm.Height < (540) Then ImageForm.Height = 540
        ImageForm.picComplexImage.Width = ImageFormWidth
        ImageForm.picComplexImage.Height = ImageFormHeight
        Dim labelsTop As Integer
        ' The labels go 66 pixels above the form's bottom. Each is half the form width less 15,
        ' capped at 310, and the second starts 9 pixels past the first's width. With a 970 form,
        ' each label is 310 wide and the second starts at 319.
        labelsTop = ImageForm.Height - 66
        ImageForm.lblImageData1.Location = New Point(1, labelsTop)
        ImageForm.lblImageData1.Width = Math.Min(310.0, (ImageForm.Width / 2.0) - 15)
        ImageForm.lblImageData2.Location = New Point(ImageForm.lblImageData1.Width + 9, labelsTop)
        ImageForm.lblImageData2.Width = ImageForm.lblImageData1.Width

        mnuPlot.PerformClick()

    End Sub

    ''' <summary>
    ''' Puts the option boxes back to the values read at load and applies them at once, without
    ''' waiting for the LostFocus handlers; CDbl accepts the leading space that Str adds. Minimums
    ''' other than A1's, and the angle ranges, keep the values set in Load.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        txtZZnMaxMod.Text = Str(ZZnMaxmod)
        txtZnMaxMod.Text = Str(ZnMaxMod)
        txtZnMinMod.Text = Str(ZnMinMod)
        txtZZdMaxMod.Text = Str(ZZdMaxMod)
        txtZdMaxMod.Text = Str(ZdMaxMod)
        txtLnEps.Text = Str(LnEpsDefault)
        chkPolar.Checked = True
        ZZnRmax = CDbl(txtZZnMaxMod.Text)    'max modulus of A2
        ZnRmax = CDbl(txtZnMaxMod.Text)    'max modulus of A1
        ZnRmin = CDbl(txtZnMinMod.Text)    'min modulus of A1
        ZZdRmax = CDbl(txtZZdMaxMod.Text)   'max modulus of B2
        ZdRmax = CDbl(txtZdMaxMod.Text)   'max modulus of B1
        LnEps = CDbl(txtLnEps.Text)   'log(epsilon)
        PolarCoordinates = chkPolar.Checked
    End Sub

    ''' <summary>
    ''' Hides the options and undoes the highlight from the range boxes' GotFocus handlers. Each
    ''' box's LostFocus has already applied the typed ranges, so nothing is read here.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        txtZZn.BackColor = SystemColors.Window
        txtZn.BackColor = SystemColors.Window
        txtZZd.BackColor = SystemColors.Window
        txtZd.BackColor = SystemColors.Window
        grpOptions.Visible = False
        txtZZnMaxMod.Enabled = False
        txtZnMaxMod.Enabled = False
        txtZnMinMod.Enabled = False
        txtZZdMaxMod.Enabled = False
        txtZdMaxMod.Enabled = False
    End Sub

    Private Sub grpOptions_Enter(sender As Object, e As EventArgs) Handles grpOptions.Enter

    End Sub

    ''' <summary>
    ''' Leaving the group also hides it and clears the highlights, but unlike btnApply it leaves the
    ''' range boxes enabled.
    ''' </summary>
    Private Sub grpOptions_LostFocus(sender As Object, e As EventArgs) Handles grpOptions.LostFocus
        txtZZn.BackColor = SystemColors.Window
        txtZn.BackColor = SystemColors.Window
        txtZZd.BackColor = SystemColors.Window
        txtZd.BackColor = SystemColors.Window
        grpOptions.Visible = False
    End Sub

    Private Sub txtLnEps_LostFocus(sender As Object, e As EventArgs) Handles txtLnEps.LostFocus
        ' Val, as used when plotting, yields 0 for non-numeric text.
        LnEps = Val(txtLnEps.Text)

    End Sub

    Private Sub txtLnEps_TextChanged(sender As Object, e As EventArgs) Handles txtLnEps.TextChanged

    End Sub

    ''' <summary>
    ''' Chooses the text form used for new coefficients by Randomize and the quick-set clicks;
    ''' existing text is not rewritten.
    ''' </summary>
    Private Sub chkPolar_CheckedChanged(sender As Object, e As EventArgs) Handles chkPolar.CheckedChanged
        PolarCoordinates = chkPolar.Checked
    End Sub

    ''' <summary>
    ''' While a range box has focus, the coefficient it limits is tinted, showing which one the
    ''' value applies to.
    ''' </summary>
    Private Sub txtZZnMaxMod_GotFocus(sender As Object, e As EventArgs) Handles txtZZnMaxMod.GotFocus
        txtZZn.BackColor = SystemColors.ActiveCaption
    End Sub

    ''' <summary>
    ''' The range takes effect when the box loses focus; Val reads only the leading number, so
    ''' "3.5x" gives 3.5.
    ''' </summary>
    Private Sub txtZZnMaxMod_LostFocus(sender As Object, e As EventArgs) Handles txtZZnMaxMod.LostFocus
        txtZZn.BackColor = SystemColors.Window
        ZZnRmax = Val(txtZZnMaxMod.Text)    'max modulus of A2
    End Sub

    Private Sub txtZZnMaxMod_TextChanged(sender As Object, e As EventArgs) Handles txtZZnMaxMod.TextChanged

    End Sub

    Private Sub txtZnMaxMod_GotFocus(sender As Object, e As EventArgs) Handles txtZnMaxMod.GotFocus
        txtZn.BackColor = SystemColors.ActiveCaption
    End Sub

    Private Sub txtZnMaxMod_LostFocus(sender As Object, e As EventArgs) Handles txtZnMaxMod.LostFocus
        txtZn.BackColor = SystemColors.Window
        ZnRmax = Val(txtZnMaxMod.Text)    'max modulus of A1
    End Sub

    Private Sub txtZnMaxMod_TextChanged(sender As Object, e As EventArgs) Handles txtZnMaxMod.TextChanged

    End Sub

    ''' <summary>
    ''' ZnRmin is the lower end of A1's random modulus; Randomize adds it to the scaled draw.
    ''' </summary>
    Private Sub txtZnMinMod_GotFocus(sender As Object, e As EventArgs) Handles txtZnMinMod.GotFocus
        txtZn.BackColor = SystemColors.ActiveCaption
    End Sub

    Private Sub txtZnMinMod_LostFocus(sender As Object, e As EventArgs) Handles txtZnMinMod.LostFocus
        txtZn.BackColor = SystemColors.Window
        ZnRmin = Val(txtZnMinMod.Text)    'min modulus of A1
    End Sub

    Private Sub txtZnMinMod_TextChanged(sender As Object, e As EventArgs) Handles txtZnMinMod.TextChanged

    End Sub

    Private Sub txtZZdMaxMod_GotFocus(sender As Object, e As EventArgs) Handles txtZZdMaxMod.GotFocus
        txtZZd.BackColor = SystemColors.ActiveCaption
    End Sub

    Private Sub txtZZdMaxMod_LostFocus(sender As Object, e As EventArgs) Handles txtZZdMaxMod.LostFocus
        txtZZd.BackColor = SystemColors.Window
        ZZdRmax = Val(txtZZdMaxMod.Text)   'max modulus of B2
    End Sub

    Private Sub txtZZdMaxMod_TextChanged(sender As Object, e As EventArgs) Handles txtZZdMaxMod.TextChanged

    End Sub

    Private Sub txtZdMaxMod_GotFocus(sender As Object, e As EventArgs) Handles txtZdMaxMod.GotFocus
        txtZd.BackColor = SystemColors.ActiveCaption
    End Sub

    Private Sub txtZdMaxMod_LostFocus(sender As Object, e As EventArgs) Handles txtZdMaxMod.LostFocus
        txtZd.BackColor = SystemColors.Window
        ZdRmax = Val(txtZdMaxMod.Text)   'max modulus of B1
    End Sub

    Private Sub txtZdMaxMod_TextChanged(sender As Object, e As EventArgs) Handles txtZdMaxMod.TextChanged

    End Sub

    ''' <summary>
    ''' Shows the options and enables the range boxes that btnApply disabled.
    ''' </summary>
    Private Sub mnuOptions_Click(sender As Object, e As EventArgs) Handles mnuOptions.Click
        grpOptions.Visible = True
        txtZZnMaxMod.Enabled = True
        txtZnMaxMod.Enabled = True
        txtZnMinMod.Enabled = True
        txtZZdMaxMod.Enabled = True
        txtZdMaxMod.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the fixed-point and image forms before this one.
    ''' </summary>
    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        FixedPointForm.Close()
        ImageForm.Close()
        Me.Close()

    End Sub
End Class
