Public Class TBS_Transaksi_Per_Nasabah

End Class
