Public Class PB_Kelompok

End Class
