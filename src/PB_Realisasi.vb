Public Class PB_Realisasi

End Class
