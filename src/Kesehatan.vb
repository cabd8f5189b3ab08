Public Class Kesehatan

End Class
