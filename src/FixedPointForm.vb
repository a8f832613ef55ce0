Public Class FixedPointForm

End Class
