Public Class KRK_Transaksi_Per_Nasabah

End Class
