Public Class Transaksi_Jurnal

End Class
