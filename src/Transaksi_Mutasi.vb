Public Class Transaksi_Mutasi

End Class
