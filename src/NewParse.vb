Module NewParse
    Public Instring As String
    Public LastChar As Integer
    Public ThisChar As Integer
    ''' <summary>
    ''' Priority1 is a token's priority while it sits on the operator stack; Priority2 is its
    ''' priority when it arrives. Both are indexed by token code: 1 unary plus, 2 negate, 3 +, 4 -,
    ''' 5 *, 6 /, 7 ^, 8 ")", 9 "(", and 10-15 for EXP( LOG( SIN( COS( TAN( ATN(. An item pops while
    ''' its Priority1 exceeds the incoming Priority2. So + - (2 over 1) and * / (4 over 3) group
    ''' left, while ^ (6 under 7) groups right: 2^3^2 is 2^(3^2).
    ''' </summary>
    Public Priority1() As Integer = {0, 6, 6, 2, 2, 4, 4, 6, 9, 0, 0, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' Opening tokens 9-15 have stack priority 0, so an incoming ")" (priority 0) stops at them. A
    ''' ")" on the stack has priority 9 and is popped by whatever arrives next. Negate sits at 6,
    ''' below an incoming ^, so -2^2 is -(2^2).
    ''' </summary>
    Public Priority2() As Integer = {0, 7, 7, 1, 1, 3, 3, 7, 0, 7, 7, 7, 7, 7, 7, 7}
    Public rpStack(80) As Integer
    Public Cr(30) As Double ' Real part of constant
    Public Ci(30) As Double ' Imaginary part of constant
    Public rpIndx As Integer
    Public cIndx As Integer
    Public ThisConstr As Double ' real part of this constant
    Public ThisConsti As Double ' imaginary part of this constant
    Public OperandExpected As Boolean
    Public PlotAbort As Boolean

    Sub ShowError(ByVal message As String)
        ' Shows the formula up to the current position followed by "<-"; PlotAbort stops the parse
        ' loop.
        MsgBox(message + vbCrLf + Mid(Instring, 1, ThisChar) + " <-")
        PlotAbort = True
    End Sub


    ''' <summary>
    ''' Returns the position after I, skipping spaces; it may go past LastChar, which ends parsing.
    ''' </summary>
    Function NextChar(ByVal I As Integer) As Integer
        NextChar = I + 1
        Do While Mid(Instring, NextChar, 1) = " " And NextChar <= LastChar
            NextChar += 1
        Loop
    End Function

    Function GetNextToken()
        Dim NF As Integer
        Dim Expnt As Integer
        Dim ch As String
        Dim ThisDouble As Double
        Select Case Mid(Instring, ThisChar, 1)
            Case ".", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                If OperandExpected Then
                    ' NF is 0 before a decimal point and 1 after it, so Expnt counts the digits
                    ' after the point: "12.34" gives 1234 with Expnt 2, hence 12.34.
                    NF = 0
                    ThisDouble = 0
                    Expnt = 0
                    ch = Mid(Instring, ThisChar, 1)
                    Dim I As Integer = ThisChar
                    Do While ch = "." Or (ch >= "0" And ch <= "9")
                        If ch = "." Then
                            NF = 1
                        Else
                            Expnt += NF
                            ThisDouble = ThisDouble * 10 + Val(ch)
                        End If
                        I += 1
                        ch = Mid(Instring, I, 1)
                    Loop
                    ThisDouble *= 10 ^ (-Expnt)
                    If ch = "I" Then ' Is it imaginary case
                        ThisConstr = 0
                        ThisConsti = ThisDouble
                    Else
                        ThisConstr = ThisDouble
                        ThisConsti = 0
                        I -= 1
                    End If
                    GetNextToken = -1
                    OperandExpected = False
                    ThisChar = NextChar(I)
                Else
                    ShowError("Operator expected")
                    GetNextToken = -2
                End If
            Case "I"
                If OperandExpected Then
                    ThisConstr = 0
                    ThisConsti = 1
                    GetNextToken = -1
                    OperandExpected = False
                    ThisChar = NextChar(ThisChar)
                Else
                    ' After an operand, "I" yields an implied multiply without advancing ThisChar,
                    ' so the same "I" is read again as the operand: "ZI" becomes Z*I.
                    GetNextToken = 5
                    OperandExpected = True
                End If
            Case "P"
                If (Mid(Instring, ThisChar, 2) = "PI") Then
                    If OperandExpected Then
                        ThisConstr = Pi
                        ThisConsti = 0
                        GetNextToken = -1
                        OperandExpected = False
                        ' The +1 skips the "I" of "PI".
                        ThisChar = NextChar(ThisChar + 1)
                    Else
                        ' The same implied multiply applies to PI, so "2PI" is 2*PI.
                        GetNextToken = 5
                        OperandExpected = True
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "Z"
                If OperandExpected Then
                    GetNextToken = 0
                    OperandExpected = False
                    ThisChar = NextChar(ThisChar)
                Else
                    ShowError("Operator expected")
                    GetNextToken = -2
                End If
            Case "+"
                If OperandExpected Then
                    ' Unary plus; OperandExpected stays True because the operand still follows.
                    GetNextToken = 1
                    ThisChar = NextChar(ThisChar)
                Else
                    GetNextToken = 3
                    OperandExpected = True
                    ThisChar = NextChar(ThisChar)
                End If
            Case "-"
                If OperandExpected Then
                    ' Token 2 negates the operand that follows.
                    GetNextToken = 2
                    ThisChar = NextChar(ThisChar)
                Else
                    GetNextToken = 4
                    OperandExpected = True
                    ThisChar = NextChar(ThisChar)
                End If
            Case "*"
                If OperandExpected Then
                    ShowError("Operand expected")
                    GetNextToken = -2
                Else
                    GetNextToken = 5
                    OperandExpected = True
                    ThisChar = NextChar(ThisChar)
                End If
            Case "/"
                If OperandExpected Then
                    ShowError("Operand expected")
                    GetNextToken = -2
                Else
                    GetNextToken = 6
                    OperandExpected = True
                    ThisChar = NextChar(ThisChar)
                End If
            Case "^"
                If OperandExpected Then
                    ShowError("Operand expected")
                    GetNextToken = -2
                Else
                    GetNextToken = 7
                    OperandExpected = True
                    ThisChar = NextChar(ThisChar)
                End If
            Case ")"
                If OperandExpected Then
                    ShowError("Operand expected")
                    GetNextToken = -2
                Else
                    GetNextToken = 8
                    ThisChar = NextChar(ThisChar)
                End If
            Case "("
                If OperandExpected Then
                    GetNextToken = 9
                    ThisChar = NextChar(ThisChar)
                Else
                    ShowError("Operator expected")
                    GetNextToken = -2
                End If
            Case "E"
                If Mid(Instring, ThisChar, 4) = "EXP(" Then
                    If OperandExpected Then
                        GetNextToken = 10
                        ' The token includes the "(", so ThisChar+3 moves onto it and the function
                        ' opens a group counted in Prn.
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "L"
                If Mid(Instring, ThisChar, 4) = "LOG(" Then
                    If OperandExpected Then
                        GetNextToken = 11
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "S"
                If Mid(Instring, ThisChar, 4) = "SIN(" Then
                    If OperandExpected Then
                        GetNextToken = 12
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "C"
                If Mid(Instring, ThisChar, 4) = "COS(" Then
                    If OperandExpected Then
                        GetNextToken = 13
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "T"
                If Mid(Instring, ThisChar, 4) = "TAN(" Then
                    If OperandExpected Then
                        GetNextToken = 14
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case "A"
                If Mid(Instring, ThisChar, 4) = "ATN(" Then
                    If OperandExpected Then
                        GetNextToken = 15
                        ThisChar = NextChar(ThisChar + 3)
                    Else
                        ShowError("Operator expected")
                        GetNextToken = -2
                    End If
                Else
                    ShowError("Unknown syntax")
                    GetNextToken = -2
                End If
            Case Else
                ShowError("Unknown syntax")
                GetNextToken = -2
        End Select
    End Function

    Function Parse(ByVal FunctionString As String) As Boolean
        Dim Tkn, Prn As Integer 'variable token, variable parenthesis
        Dim Sp As Integer 'stack pointer
        Dim pkStack(50) As Integer 'stack for intermediate storage
        Dim Pos As Integer
        Dim PosE As Integer
        'Preprocess string to change things like EI*3 to E^(I*3)
        'not fully satisfactory, this works for EI*3 but
        'fails on E2*3
        Instring = UCase(FunctionString)
        ' UCase makes the formula case-insensitive, so every token test below compares upper-case
        ' letters only.
        LastChar = Len(Instring)
        Pos = 1
        ' Every E not starting "EXP(" is replaced by "*10^", so "2E3" becomes "2*10^3". The search
        ' resumes after the replaced position, and the inserted text holds no E.
        PosE = InStr(Pos, Instring, "E")
        Do While PosE
            If Mid(Instring, PosE, 4) <> "EXP(" Then
                Instring = Left(Instring, PosE - 1) + "*10^" + Right(Instring, LastChar - PosE)
                LastChar = Len(Instring)
            End If
            Pos = PosE + 1
            PosE = InStr(Pos, Instring, "E")
        Loop
        ' Parsing starts at the first non-space character and expects an operand. An empty or
        ' all-blank formula skips the loop and succeeds with nothing to evaluate.
        ThisChar = NextChar(0)
        PlotAbort = False
        OperandExpected = True
        rpIndx = 0
        cIndx = 0
        Sp = 0
        Prn = 0
        Do While (ThisChar <= LastChar) And Not PlotAbort
            Tkn = GetNextToken()
            If Tkn = -1 Then
                'if we encounter a constant add it to the constant vector
                'and push the index number on the intermediate (rp) stack
                'This makes a kind of conversion table for the "real" constants 
                cIndx += 1
                Cr(cIndx) = ThisConstr
                Ci(cIndx) = ThisConsti
                Tkn = -cIndx
            End If
            If Tkn <= 0 Then
                'if the incoming symbol is a constant, place it on
                'the output (rp) stack
                rpIndx += 1
                rpStack(rpIndx) = Tkn
            Else
                'the token is an operator or parenthesis, pop the stack
                'according to the following rules.
                '1. If incoming symbol is a ")", pop the stack
                ' until a "(" is popped. Pop the "(', but
                ' do not place it in the R-P string.
                '2. If the precedence of the incoming symbol is
                ' higher than the top of the stack, push it
                ' on the stack.
                '3. If the incoming symbol is a ")" and the corresponding
                ' "(" is the top of the stack, pop the stack
                ' and discard both parentheses.
                '4. If the precedence of the incoming symbol is lower
                ' than the symbol on the top of the stack,
                ' pop the stack.
                ' Compare the incoming symbol with the new top
                ' of the stack.
                ' The above steps are repeated until condition 2 is
                ' satified at which point the incoming symbol is
                ' pushed onto the stack.
                If Sp = 0 Then
                    Sp += 1
                    pkStack(Sp) = Tkn 'push it on an empty stack
                Else
                    Do While Sp > 0 And Priority1(pkStack(Sp)) > Priority2(Tkn) 'pop stack
                        If pkStack(Sp) = 8 Then
                            'Test Rules 1,and 3, if yes you have a ")", pop the stack
                            If Priority1(pkStack(Sp - 1)) Then
                                ' Moves the marker shown by ShowError back, since ThisChar has
                                ' already passed the parenthesis.
                                ThisChar = ThisChar - 1
                                ShowError("Unbalanced parentheses")
                            Else
                                ' Drops both the ")" and its opener, emitting the opener's code,
                                ' so a function such as SIN( follows its argument in
                                ' reverse-Polish order.
                                Sp = Sp - 2
                                rpIndx += 1
                                rpStack(rpIndx) = pkStack(Sp + 1)
                                ' A plain "(" (9) does nothing at evaluation, so it is taken back
                                ' off the output.
                                If rpStack(rpIndx) = 9 Then rpIndx -= 1
                            End If
                        Else
                            'rules 2 and 4
                            rpIndx += 1
                            rpStack(rpIndx) = pkStack(Sp) 'place it on the rp stack
                            Sp -= 1 'at this point stack for operator has been popped, reduce pointer by 1
                        End If
                    Loop
                    Sp += 1
                    pkStack(Sp) = Tkn 'done popping stack(s) push current token onto the pop stack
                End If
                'keep a running total of all parentheses
                If Priority1(Tkn) = 0 Then
                    Prn += 1
                ElseIf Tkn = 8 Then
                    Prn -= 1
                End If
                'flag any right parenthesis as unbalanced
                If Prn < 0 Then
                    ThisChar = ThisChar - 1
                    ShowError("Unbalanced parentheses")
                End If
            End If
        Loop
        ' AT THIS POINT TOKEN INDEX IS GREATER THAN THE LAST CHAR, TIME TO EMPTY STACK
        Do While Sp > 0
            If pkStack(Sp) = 8 Then
                'if you have a right parenthesis, look for the left parenthesis 
                If Priority1(pkStack(Sp - 1)) Then
                    ThisChar = ThisChar - 1
                    ShowError("Unbalanced parentheses")
                Else
                    Sp = Sp - 2
                    rpIndx += 1
                    rpStack(rpIndx) = pkStack(Sp + 1)
                    If rpStack(rpIndx) = 9 Then rpIndx -= 1
                End If
            Else
                rpIndx += 1
                rpStack(rpIndx) = pkStack(Sp)
                Sp -= 1
            End If
        Loop
        If Prn Then ShowError("Unbalanced parentheses")
        ' True means the parse failed; rpStack, rpIndx, Cr and Ci hold the result for Evaluate.
        Return PlotAbort
    End Function
    ''' <summary>
    ''' Returns the argument of x+iy in [0, 2π): atan(y/x) is shifted by π for x&lt;0, then
    ''' negatives are wrapped. Example: Phase(-1, 0) = π, Phase(0, -1) = 3π/2.
    ''' </summary>
    Function Phase(ByVal X As Double, ByVal y As Double) As Double
        If X = 0 Then
            If y > 0 Then
                Phase = Pi / 2
            Else
                Phase = -Pi / 2
            End If
        Else
            Phase = Math.Atan(y / X)
        End If
        If X < 0 Then Phase += Pi
        If Phase < 0 Then Phase += 2 * Pi
    End Function
    Sub Logf(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        ' Half of ln(x²+y²) is ln|z| without a square root; with Phase the imaginary part lies in
        ' [0, 2π). Example: Logf(-1, 0) gives 0 + πi.
        Wr = Math.Log(Zr * Zr + Zi * Zi) / 2
        Wi = Phase(Zr, Zi)
    End Sub
    ''' <summary>
    ''' e^(x+iy) = e^x (cos y + i sin y).
    ''' </summary>
    Sub Expf(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        Dim W As Double = Math.Exp(Zr)
        Wr = W * Math.Cos(Zi)
        Wi = W * Math.Sin(Zi)
    End Sub
    ''' <summary>
    ''' Reads the rpStack, rpIndx, Cr and Ci left by Parse, so Parse must have succeeded first. A
    ''' complete formula leaves one value at index 1; an empty one yields 0.
    ''' </summary>
    Sub Evaluate(ByVal Zr As Double, ByVal Zi As Double, ByRef Wr As Double, ByRef Wi As Double)
        Dim pkStack(30) As Double ' real part stack
        Dim pkStack2(30) As Double ' imaginary part stack
        Dim Qr, Qi, Temp, WW As Double
        Dim Den As Double
        Dim Sp As Integer = 0

        ' Token 0 reads index 0, so every z in the formula gets the current input.
        Cr(0) = Zr 'set all occurences of variable z in program to zr + zi
        Ci(0) = Zi

        For I As Integer = 1 To rpIndx
            If rpStack(I) <= 0 Then ' is it a constant
                Sp += 1
                pkStack(Sp) = Cr(-rpStack(I))
                pkStack2(Sp) = Ci(-rpStack(I))
            Else
                ' Token 1 (unary plus) has no case and leaves the value unchanged; token 9 never
                ' reaches the output.
                Select Case rpStack(I)
                    Case 2 'Negate
                        pkStack(Sp) = -pkStack(Sp)
                        pkStack2(Sp) = -pkStack2(Sp)
                    Case 3
                        Sp -= 1
                        pkStack(Sp) += pkStack(Sp + 1)
                        pkStack2(Sp) += pkStack2(Sp + 1)
                    Case 4
                        Sp -= 1
                        pkStack(Sp) -= pkStack(Sp + 1)
                        pkStack2(Sp) -= pkStack2(Sp + 1)
                    Case 5
                        Sp -= 1
                        ' (a+bi)(c+di) = (ac-bd) + (ad+bc)i. Den holds the real part so that
                        ' pkStack(Sp) is still unchanged when the imaginary part is computed.
                        Den = pkStack(Sp) * pkStack(Sp + 1) - pkStack2(Sp) * pkStack2(Sp + 1)
                        pkStack2(Sp) = pkStack(Sp) * pkStack2(Sp + 1) + pkStack2(Sp) * pkStack(Sp + 1)
                        pkStack(Sp) = Den
                    Case 6
                        Sp -= 1
                        ' (a+bi)/(c+di) = ((ac+bd) + (bc-ad)i)/(c²+d²); a zero divisor gives
                        ' Infinity or NaN rather than an exception.
                        Den = pkStack(Sp + 1) ^ 2 + pkStack2(Sp + 1) ^ 2
                        Qr = (pkStack(Sp) * pkStack(Sp + 1) + pkStack2(Sp) * pkStack2(Sp + 1)) / Den
                        Qi = (pkStack2(Sp) * pkStack(Sp + 1) - pkStack(Sp) * pkStack2(Sp + 1)) / Den
                        pkStack(Sp) = Qr
                        pkStack2(Sp) = Qi

                        '------ log then exp method -----
                    Case 7
                        ' z^w = exp(w log z), using the [0, 2π) branch of Logf.
                        Sp -= 1
                        Logf(pkStack(Sp), pkStack2(Sp), Qr, Qi)
                        WW = Qr * pkStack(Sp + 1) - Qi * pkStack2(Sp + 1)
                        Temp = Qr * pkStack2(Sp + 1) + Qi * pkStack(Sp + 1)
                        Expf(WW, Temp, Qr, Qi)
                        pkStack(Sp) = Qr
                        pkStack2(Sp) = Qi
                    Case 10
                        Expf(pkStack(Sp), pkStack2(Sp), Qr, Qi)
                        pkStack(Sp) = Qr
                        pkStack2(Sp) = Qi
                    Case 11
                        Logf(pkStack(Sp), pkStack2(Sp), Qr, Qi)
                        pkStack(Sp) = Qr
                        pkStack2(Sp) = Qi
                    Case 12
                        ' sin z = (e^(iz) - e^(-iz))/(2i); with z = x+iy, e^(iz) is Expf(-y, x).
                        Expf(-pkStack2(Sp), pkStack(Sp), Qr, Qi)
                        Expf(pkStack2(Sp), -pkStack(Sp), WW, Temp)
                        pkStack(Sp) = (Qi - Temp) / 2
                        pkStack2(Sp) = (WW - Qr) / 2
                    Case 13
                        ' cos z = (e^(iz) + e^(-iz))/2.
                        Expf(-pkStack2(Sp), pkStack(Sp), Qr, Qi)
                        Expf(pkStack2(Sp), -pkStack(Sp), WW, Temp)
                        pkStack(Sp) = (Qr + WW) / 2
                        pkStack2(Sp) = (Qi + Temp) / 2
                    Case 14
                        ' With e = e^(2iz), tan z = -i(e-1)/(e+1), expanded into real and
                        ' imaginary parts.
                        Expf(-2 * pkStack2(Sp), 2 * pkStack(Sp), Qr, Qi)
                        Den = (Qr + 1) ^ 2 + Qi * Qi
                        WW = 2 * Qi / Den
                        Temp = (1 - Qr * Qr - Qi * Qi) / Den
                        pkStack(Sp) = WW
                        pkStack2(Sp) = Temp
                    Case 15
                        ' ATAN...
                        WW = pkStack(Sp)
                        Temp = pkStack2(Sp)
                        Den = (1 + Temp) ^ 2 + WW ^ 2
                        Qr = (1 - WW * WW - Temp * Temp) / Den
                        Qi = 2 * WW / Den
                        Logf(Qr, Qi, WW, Temp)
                        ' Logf's phase past π is taken as negative (principal branch): ATN(-1) = -π/4.
                        If Temp > Pi Then Temp -= 2 * Pi
                        pkStack(Sp) = Temp / 2
                        pkStack2(Sp) = -WW / 2
                End Select
            End If
        Next I
        Wr = pkStack(1)
        Wi = pkStack2(1)
    End Sub
End Module
