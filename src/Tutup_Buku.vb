Public Class Tutup_Buku

End Class
