Public Class Aktivasi

End Class
