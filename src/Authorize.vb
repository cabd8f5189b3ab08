Public Class Authorize

End Class
