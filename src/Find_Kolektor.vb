Public Class Find_Kolektor

End Class
