Public Class Pengurus

End Class
