Public Class Menu_Utama

End Class
