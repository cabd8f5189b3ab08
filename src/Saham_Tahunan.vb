Public Class Saham_Tahunan

End Class
