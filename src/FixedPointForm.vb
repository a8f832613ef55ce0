Public Class FixedPointForm

    Private Sub FixedPointForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The image is reassigned on every paint so a reopened window shows the last search's plot.
        PicFixedPlot.Image = HiddenFixedPlot

    End Sub
End Class
