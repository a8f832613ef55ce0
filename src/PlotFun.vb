Module PlotFun
    Public CZr, CZi As Double ' Current z (argument) value
    Public Xlow, Yhigh, Dx, Dy, PicHeight As Double         ' Parameters for screen/picture conversion
    Public PlotDef As Boolean   ' The function is/not defined
    Public PlotDerivative As Boolean    ' the plot is/not derivative
    Public PolarCoordinates As Boolean  ' The picture is/not in polar coordinates
    Public ArgMin As Double               ' The minimum value of the Modulus/Argument on the plot
    Public Pic As PictureBox

    Private Function Phase1(ByVal X As Double, ByVal y As Double) As Double
        ' Calculates the phase for the point z=(x,y), the result is in the range [0,2pi] instead of [-pi,+pi].
        Dim Theta As Double
        If X = 0 Then
            If y > 0 Then
                Theta = Pi / 2
            Else
                Theta = -Pi / 2
            End If
        Else
            Theta = Math.Atan(y / X)
        End If
        If X < 0 Then
            Theta += Pi
        End If
        ' The origin gets -pi/2 above, so it reports 3pi/2.
        If Theta < 0 Then Theta += 2 * Pi
        Return (Theta)
    End Function

    Private Function Hue(ByVal Theta As Double) As Double
        ' Calculates the Hue as a function of the Argument of the complex number.
        ' The table is completely arbitrary.  I like this black to white more than the typical full spectrum,
        ' but each one can use their own table.
        Dim H() As Double = {0, 0.12, 0.25, 0.37, 0.5, 0.62, 0.75, 0.87, 0.99}
        Dim D, I As Double
        Dim Low As Integer
        D = Theta
        Low = 0
        ' Bring exceeding angles down to the correct place
        Do While D >= 2 * Pi And Low < 20 ' Low<20 is just a security to avoid infinite loops if D gets NaN
            D -= 2 * Pi
            Low += 1
        Loop
        Low = 0
        ' Same thing up.
        Do While D < 0 And Low < 20
            D += 2 * Pi
            Low += 1
        Loop
        ' This splits the circle into eight sectors of pi/4. Theta = pi/8 gives D = 0.5 and a hue
        ' of 0.06.
        D = 4 * D / Pi
        Low = Int(D)
        ' A value of exactly 8 would read H(9), past the nine-entry table. Clamping to 7 with I =
        ' 1 yields H(8) instead.
        If Low = 8 Then Low = 7
        I = D - Low
        Return (H(Low) * (1 - I) + H(Low + 1) * I) ' Linear interpolation
    End Function

    Private Function IHS(ByVal Inten As Double, ByVal Hue As Double, ByVal Sat As Double) As Color
        ' Calculates the HSI function and returns its value
        ' These are the formulas for HSI
        Dim MaxLevel As Integer = Inten * 255
        Dim MinLevel As Integer = MaxLevel * (1 - Sat)
        Dim R, G, B, H As Integer
        Dim F As Double = 6 * Hue
        ' A hue of 1 wraps to 0 so H stays within cases 0 to 5.
        If F = 6 Then F = 0
        H = Int(F)
        F -= H
        Select Case H
            Case 0
                R = MaxLevel
                G = Math.Round(MaxLevel * Sat * F * F * (3 - 2 * F)) + MinLevel
                B = MinLevel
            Case 1
                G = MaxLevel
                R = Math.Round(MaxLevel * Sat * (1 + F * F * (2 * F - 3))) + MinLevel
                B = MinLevel
            Case 2
                G = MaxLevel
                B = Math.Round(MaxLevel * Sat * F * F * (3 - 2 * F)) + MinLevel
                R = MinLevel
            Case 3
                B = MaxLevel
                G = Math.Round(MaxLevel * Sat * (1 + F * F * (2 * F - 3))) + MinLevel
                R = MinLevel
            Case 4
                B = MaxLevel
                R = Math.Round(MaxLevel * Sat * F * F * (3 - 2 * F)) + MinLevel
                G = MinLevel
            Case 5
                R = MaxLevel
                B = Math.Round(MaxLevel * Sat * (1 + F * F * (2 * F - 3))) + MinLevel
                G = MinLevel
        End Select
        Return (Color.FromArgb(255, R, G, B))
    End Function

    Public Function GetColor(ByVal Zr As Double, ByVal Zi As Double) As Color
        ' Returns the appropriate color for the point Zr+I*Zi
        Dim M, Sat, I As Double
        Dim Low As Integer
        Dim Inten, Hu As Double
        M = Math.Sqrt(Zr * Zr + Zi * Zi)
        ' Past a Double's range (Infinity or NaN) the point stays black, as the image is cleared.
        If Double.IsInfinity(M) Or Double.IsNaN(M) Then Return Color.Black
        ' Magnitudes below 1 are banded linearly and larger ones by their natural log. For |z| =
        ' e^1.5, M = 1.5, giving band 2 with I = 0.
        If M >= 1 Then M = Math.Log(M)
        ' This gives four bands per unit, so for finite input Low falls in 0 to 3.
        M = 4 * (M - Int(M))
        Low = Int(M)
        I = M - Low
        ' Select different regions
        Select Case Low
            Case 0
                Inten = 0.99
                Sat = 0.99 - 0.69 * I
            Case 1
                Inten = 0.99 - 0.39 * I
                Sat = 0.3
            Case 2
                Inten = 0.6
                Sat = 0.99 - 0.69 * (1 - I)
            Case 3
                Inten = 0.99 - 0.39 * (1 - I)
                Sat = 0.99
        End Select
        Hu = Hue(Phase1(Zr, Zi))
        Return (IHS(Inten, Hu, Sat))
    End Function

End Module
