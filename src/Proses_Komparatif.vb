Public Class Proses_Komparatif

End Class
