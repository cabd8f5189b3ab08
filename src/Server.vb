Public Class Server

End Class
