Public Class Cross_Cek

End Class
