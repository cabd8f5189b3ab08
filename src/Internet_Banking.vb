Public Class Internet_Banking

End Class
