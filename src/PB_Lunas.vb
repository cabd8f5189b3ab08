Public Class PB_Lunas

End Class
