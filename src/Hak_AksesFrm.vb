Public Class Hak_AksesFrm

End Class
