Public Class Saham_Proses

End Class
