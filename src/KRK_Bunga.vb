Public Class KRK_Bunga

End Class
