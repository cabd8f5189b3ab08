Public Class Proses_Jurnal

End Class
