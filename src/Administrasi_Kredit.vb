Public Class Administrasi_Kredit

End Class
