Public Class PB_Alokasi

End Class
