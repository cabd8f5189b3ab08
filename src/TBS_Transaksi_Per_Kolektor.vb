Public Class TBS_Transaksi_Per_Kolektor

End Class
