Public Class TBB_Transaksi_Per_Nasabah

End Class
