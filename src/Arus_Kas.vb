Public Class Arus_Kas

End Class
