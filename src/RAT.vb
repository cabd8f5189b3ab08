Public Class RAT

End Class
