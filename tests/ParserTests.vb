''' <summary>The formula parser and evaluator (NewParse) that every field goes through.</summary>
Public Class ParserTests

    ''' <summary>
    ''' Evaluates at z, which is 0 when omitted, and fails if parsing aborted or the result is off
    ''' by 1e-9 or more.
    ''' </summary>
    Private Sub Near(expected As Complex, formula As String, Optional z As Complex = Nothing)
        Dim v = Value(formula, z)
        Assert.False(PlotAbort, formula)
        Assert.True(Complex.Abs(v - expected) < 0.000000001, formula & " gave " & v.ToString())
    End Sub

    <Fact>
    Public Sub OperatorsGroupByPrecedence()
        Near(7, "1+2*3")
        ' Subtraction groups from the left; powers group from the right, so 2^3^2 = 2^9.
        Near(-5, "2-3-4")
        Near(1, "8/4/2")
        Near(512, "2^3^2")
        ' Unary minus binds more loosely than ^.
        Near(-4, "-2^2")
        Near(9, "(1+2)^2")
        Near(3, "+3")
        Near(New Complex(0.5, -0.5), "1/(1+I)")
    End Sub

    <Fact>
    Public Sub NumbersConstantsAndImpliedProducts()
        Near(12.34, "12.34")
        Near(2 * Math.PI, "2PI")
        Near(New Complex(0, 3), "3I")
        ' ZI is the implied product z times i, so z = 2 gives 2i.
        Near(New Complex(0, 2), "ZI", 2)
        ' Spaces are skipped and a lower-case i is accepted.
        Near(New Complex(0, 1.5), " 1.5 i ")
        Near(2000, "2E3")
        Near(0.0015, "1.5E-3")
        Near(0, "Z^2+1", Complex.ImaginaryOne)
    End Sub

    <Fact>
    Public Sub EachFunction()
        Near(Math.E, "EXP(1)")
        Near(-1, "exp(i*pi)")
        Near(New Complex(0, Math.PI), "LOG(-1)")
        Near(New Complex(0, Math.Sinh(1)), "SIN(I)")
        Near(Math.Cosh(1), "COS(I)")
        Near(New Complex(0, Math.Tanh(1)), "TAN(I)")
        Near(Math.PI / 4, "ATN(1)")
        Near(-Math.PI / 4, "ATN(-1)")
        ' ATN(ix) = i * artanh(x), and artanh(0.5) = 0.5 ln 3.
        Near(New Complex(0, 0.5 * Math.Log(3)), "ATN(0.5I)")
    End Sub

    <Fact>
    Public Sub EachErrorShowsItsMessageAndAborts()
        For Each c In {("2**3", "Operand expected"), ("2 3", "Operator expected"), ("2Q", "Unknown syntax"),
                       ("(2", "Unbalanced parentheses"), ("2)", "Unbalanced parentheses")}
            Dim aborted As Boolean
            ' Parse returns True when it aborts; Messages closes the box and collects its text.
            Dim boxes = Messages(Sub() aborted = Parse(c.Item1))
            Assert.True(aborted, c.Item1)
            Assert.True(PlotAbort)
            Assert.StartsWith(c.Item2 & vbCrLf, boxes(0))
        Next
    End Sub
End Class
