Public Class Sandi_Kesehatan

End Class
