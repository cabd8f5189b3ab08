Public Class Periodic_Daftar_Nasabah

End Class
