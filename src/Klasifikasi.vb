Public Class Klasifikasi

End Class
