Public Class TBB_Transaksi_Per_Kolektor

End Class
