Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as its user does: the forms' default instances, events raised on their own
''' controls, the heartbeat's drawing, and modal boxes answered from a timer that ticks inside the
''' box's modal loop.
''' </summary>
Module Ui
    Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Function Main() As GplotForm
        Return Gplot.My.MyProject.Forms.GplotForm
    End Function

    Function Picture() As ImageForm
        Return Gplot.My.MyProject.Forms.ImageForm
    End Function

    Function Cycles() As FixedPointForm
        Return Gplot.My.MyProject.Forms.FixedPointForm
    End Function

    ''' <summary>A fresh start, as My.Application makes one: the main window's default instance shown.</summary>
    Function Start() As GplotForm
        Gplot.My.MyProject.Forms.FixedPointForm = Nothing
        Gplot.My.MyProject.Forms.ImageForm = Nothing
        Gplot.My.MyProject.Forms.GplotForm = Nothing
        Main.Show()
        Return Main()
    End Function

    ''' <summary>Types the function and plots it.</summary>
    Sub PlotF(A2 As String, A1 As String, B2 As String, B1 As String, Optional Center As String = "0", Optional Height As String = "4")
        With Main()
            .txtZZn.Text = A2 : .txtZn.Text = A1 : .txtZZd.Text = B2 : .txtZd.Text = B1
            .txtCenter.Text = Center : .txtHeight.Text = Height
            .mnuPlot.PerformClick()
        End With
    End Sub

    ''' <summary>What the heartbeat timer does, until the picture is done.</summary>
    Sub Draw()
        Do While PlottingImage
            PlotFuzzyLine()
        Loop
    End Sub

    Sub Raise(c As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod("On" & name, Hidden).Invoke(c, {e})
    End Sub

    Function At(x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ''' <summary>Moves the mouse to (x, y) on the control and clicks there.</summary>
    Sub ClickAt(c As Control, x As Integer, y As Integer)
        Raise(c, "MouseMove", At(x, y))
        Raise(c, "Click", EventArgs.Empty)
    End Sub

    Sub Leave(c As Control)
        Raise(c, "LostFocus", EventArgs.Empty)
    End Sub

    Sub WithReply(work As Action, reply As Action)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub() reply()
        t.Start()
        Try
            work()
        Finally
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Runs work and closes each message box it shows, returning their texts.</summary>
    Function Messages(work As Action) As List(Of String)
        Dim texts As New List(Of String)
        WithReply(work, Sub()
                            For Each f As Form In Application.OpenForms
                                If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                    texts.Add(f.GetType().GetField("msgbox_text", Hidden).GetValue(f))
                                    f.Close()
                                    Exit For
                                End If
                            Next
                        End Sub)
        Return texts
    End Function

    ''' <summary>Runs work and answers the file dialog it opens with path, as a user types it and clicks OK.</summary>
    Sub Choose(dialog As FileDialog, path As String, work As Action)
        WithReply(work, Sub()
                            Dim f As Form = GetType(CommonDialog).GetField("form", Hidden).GetValue(dialog)
                            If f IsNot Nothing AndAlso f.Visible Then
                                CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = path
                                CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                            End If
                        End Sub)
    End Sub

    ''' <summary>The value of a formula at z, as the program parses and evaluates it.</summary>
    Function Value(formula As String, Optional z As Complex = Nothing) As Complex
        Dim Wr, Wi As Double
        Parse(formula)
        Evaluate(z.Real, z.Imaginary, Wr, Wi)
        Return New Complex(Wr, Wi)
    End Function

    Function NewFolder() As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>G(z) coloured as the program colours it, at the centre of pixel (i, j).</summary>
    Function Expected(i As Integer, j As Integer) As Integer
        Dim Wr, Wi As Double
        GetG(PlotFun.Xlow + (i + 0.5) * PlotFun.Dx, PlotFun.Yhigh - (j + 0.5) * PlotFun.Dy, Wr, Wi)
        Return PlotFun.GetColor(Wr, Wi).ToArgb()
    End Function
End Module
