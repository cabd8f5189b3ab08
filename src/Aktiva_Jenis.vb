Public Class Aktiva_Jenis

End Class
