''' <summary>
''' Displays three bitmaps, a complex-plane plot and two fixed-point strips, and turns mouse actions
''' on them into readouts and replots. Moving over the plot converts the pixel into a complex Z and
''' shows Z and G(Z). Moving over a strip shows the cycle point for that band. Dragging the plot
''' shifts the shared centre CZr, CZi and triggers GplotForm's plot menu. MouseDown must store the
''' press position before MouseUp compares against it.
''' </summary>
Public Class ImageForm

    Private Sub ImageForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ImageForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The images are reassigned on every paint, so bitmaps replaced elsewhere appear at the
        ' next repaint.
        picComplexImage.Image = HiddenGraph

        picFixed1.Image = HiddenFixed1

        picFixed2.Image = HiddenFixed2

    End Sub

    Private Sub picComplexImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picComplexImage.Click
    End Sub

    Private Sub picComplexImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picComplexImage.DoubleClick

        ' MouseLocation holds the Z text built by the last MouseMove, so a double-click recentres
        ' on the last point reported, in whichever form PolarCoordinates selected then.
        GplotForm.txtCenter.Text = MouseLocation
        GplotForm.mnuPlot.PerformClick()

    End Sub

    Private Sub picComplexImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picComplexImage.MouseDown
        ' The press position stays in shared fields until MouseUp measures the drag against it.
        XDrag1 = e.X
        YDrag1 = e.Y
    End Sub


    Private Sub picComplexImage_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picComplexImage.MouseLeave

        ' Clearing both labels on leave stops a stale readout from staying visible.
        lblImageData1.Text = ""
        lblImageData2.Text = ""

    End Sub

    Private Sub picComplexImage_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picComplexImage.MouseMove

        ' Any error from GetG, Phase or Format is passed over and execution continues with the
        ' next line.
        On Error Resume Next

        Dim ZG As String

        Dim GCMouse As Double
        Dim GRMouse As Double

        ' Until PlotDef is set, Xlow, Yhigh, Dx and Dy do not describe a plot, so nothing is
        ' reported.
        If Not PlotDef Then Exit Sub

        Dim Zr, Zi As Double

        ' The +0.5 samples the pixel centre, and Y is subtracted from Yhigh because screen rows
        ' grow downward. With e.X = 0, Zr = Xlow + 0.5*Dx.
        Zr = Xlow + (e.X + 0.5) * Dx
        Zi = Yhigh - (e.Y + 0.5) * Dy

        ZG = ""

        ' Polar form is modulus times exp of phase. Rectangular form formats the imaginary part
        ' first, adds "+" when it has no sign, then puts the real part in front. For Zr = 1.5 and
        ' Zi = -2 this gives "1.5-2.0I"; with Zi = 0 only the real part is shown.
        If PolarCoordinates Then
            ZG = Format(Math.Sqrt(Zr * Zr + Zi * Zi), "#########0.0######") & "*exp("
            ZG = ZG & Format(Phase(Zr, Zi), "##0.0###") & "I)"
        Else
            If Not (Zi = 0) Then
                ZG = Format(Zi, "#########0.0######") & "I"
                If Not (Mid(ZG, 1, 1) = "-") Then
                    ZG = "+" & ZG
                End If
            End If

            ZG = Format(Zr, "#########0.0######") & ZG
        End If

        MouseLocation = ZG

        ' G at the pointer is obtained from GetG as GRMouse and GCMouse, then formatted the same
        ' way as Z.
        GetG(Zr, Zi, GRMouse, GCMouse)

        ZG = ""

        If PolarCoordinates Then
            ZG = Format(Math.Sqrt(GRMouse * GRMouse + GCMouse * GCMouse), "#########0.0######") & "*exp("
            ZG = ZG & Format(Phase(GRMouse, GCMouse), "##0.0###") & "I)"
        Else
            If Not GCMouse = 0 Then
                ZG = Format(GCMouse, "#########0.0######") & "I"
                If Not (Mid(ZG, 1, 1) = "-") Then
                    ZG = "+" & ZG
                End If
            End If

            ZG = Format(GRMouse, "#########0.0######") & ZG
        End If

        GatMouse = ZG

        lblImageData1.Text = " Z = " & MouseLocation
        lblImageData2.Text = " G(Z) = " & GatMouse

    End Sub

    Private Sub picComplexImage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picComplexImage.MouseUp
        XDrag2 = e.X
        YDrag2 = e.Y
        Dim CenterText As String
        ' Only a move whose X and Y changes add up to more than 3 pixels counts as a drag. A press
        ' at (100,50) released at (98,49) totals 3, so no replot follows.
        If Math.Abs(XDrag2 - XDrag1) + Math.Abs(YDrag2 - YDrag1) > 3 Then

            ' The centre moves against the drag, so the picture follows the pointer. Dragging 10
            ' pixels right lowers CZr by 10*Dx; dragging 10 pixels down raises CZi by 10*Dy.
            CZr += Dx * (XDrag1 - XDrag2)
            CZi -= Dy * (YDrag1 - YDrag2)
            CenterText = ""
            If PolarCoordinates Then
                ' The centre gets more decimal places than the mouse readout, so a repeated drag
                ' loses less of its position.
                CenterText = Format(Math.Sqrt(CZr * CZr + CZi * CZi), "#########0.0#########") & "*exp("
                CenterText = CenterText & Format(Phase(CZr, CZi), "##0.0###") & "I)"

            Else

                If Not CZi = 0 Then
                    CenterText = Format(CZi, "#########0.0#########") & "I"

                    If Not (Mid(CenterText, 1, 1) = "-") Then
                        CenterText = "+" & CenterText
                    End If
                End If

                CenterText = Format(CZr, "#########0.0#########") & CenterText
            End If
            ' Writing the new centre and clicking mnuPlot replots at that centre.
            GplotForm.txtCenter.Text = CenterText
            GplotForm.mnuPlot.PerformClick()

        End If

    End Sub


    Private Sub picFixed1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed1.Click
    End Sub

    Private Sub picFixed1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed1.DoubleClick

        ' Both strips start the same search on a double-click.
        SearchFixedPoints(400)

    End Sub

    Private Sub picFixed1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed1.MouseLeave

        lblImageData1.Text = ""
        lblImageData2.Text = ""

    End Sub

    Private Sub picFixed1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFixed1.MouseMove

        Dim Band As Integer
        Dim PointText As String
        Dim CFi, CFr As Double

        If PlotDef Then


            ' The strip is cut into NCycle1 equal horizontal bands, one per cycle point. Band
            ' first holds the band height, then the index. With Height 200 and NCycle1 = 3, the
            ' band height is 66; Y = 150 gives band 2, and Y = 199 gives 3, clamped to 2.
            Band = Int(picFixed1.Height / NCycle1)
            Band = Int(e.Y / Band)

            If Band >= NCycle1 Then Band = NCycle1 - 1
            ' A drag held above the strip gives a negative Y, clamped onto the first point.
            If Band < 0 Then Band = 0

            ' The point arrays are read from index 1, hence Band + 1.
            CFr = Cfr1(Band + 1)
            CFi = Cfi1(Band + 1)

            PointText = ""
            If PolarCoordinates Then
                PointText = Format(Math.Sqrt(CFr * CFr + CFi * CFi), "#########0.0#########") & "*exp("
                PointText = PointText & Format(Phase(CFr, CFi), "##0.0#####") & "I)"

            Else
                If Not CFi = 0 Then
                    PointText = Format(CFi, "#########0.0#########") & "I"

                    If Not (Mid(PointText, 1, 1) = "-") Then
                        PointText = "+" & PointText
                    End If
                End If

                PointText = Format(CFr, "#########0.0#########") & PointText
            End If

            ' A one-point cycle is labelled as a fixed point. Otherwise points are numbered from
            ' 1, and Str puts a space before the number.
            If NCycle1 = 1 Then
                lblImageData1.Text = "Fixed Point"
                lblImageData2.Text = PointText
            Else
                lblImageData1.Text = "Point #" & Str(Band + 1)
                lblImageData2.Text = PointText

            End If

        End If

    End Sub

    Private Sub picFixed2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed2.Click
    End Sub

    Private Sub picFixed2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed2.DoubleClick

        SearchFixedPoints(400)

    End Sub

    Private Sub picFixed2_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picFixed2.MouseLeave

        lblImageData1.Text = ""
        lblImageData2.Text = ""

    End Sub

    Private Sub picFixed2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFixed2.MouseMove

        Dim Band As Integer
        Dim PointText As String
        Dim CFi, CFr As Double

        If PlotDef Then

            ' Same banding as picFixed1, using the second cycle's count and arrays.
            Band = Int(picFixed2.Height / NCycle2)
            Band = Int(e.Y / Band)

            If Band >= NCycle2 Then Band = NCycle2 - 1
            If Band < 0 Then Band = 0


            CFr = Cfr2(Band + 1)
            CFi = Cfi2(Band + 1)

            PointText = ""
            If PolarCoordinates Then
                PointText = Format(Math.Sqrt(CFr * CFr + CFi * CFi), "#########0.0#########") & "*exp("
                PointText = PointText & Format(Phase(CFr, CFi), "##0.0#####") & "I)"

            Else
                If Not CFi = 0 Then
                    PointText = Format(CFi, "#########0.0#########") & "I"

                    If Not (Mid(PointText, 1, 1) = "-") Then
                        PointText = "+" & PointText
                    End If
                End If

                PointText = Format(CFr, "#########0.0#########") & PointText
            End If

            ' Labels follow the same rule as picFixed1, based on NCycle2.
            If NCycle2 = 1 Then
                lblImageData1.Text = "Fixed Point"
                lblImageData2.Text = PointText
            Else
                lblImageData1.Text = "Point #" & Str(Band + 1)
                lblImageData2.Text = PointText

            End If

        End If

    End Sub

End Class
