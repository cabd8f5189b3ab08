Public Class Transaksi_Kas_Keluar

End Class
