Public Class PB_Sektor

End Class
