Public Class Transaksi_Kas_Masuk

End Class
