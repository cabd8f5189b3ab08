Public Class Kolektors

End Class
